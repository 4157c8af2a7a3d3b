' Stand-in for the DotNetBar control library, written only for this add-in.
' SuperTooltip: tooltip texts registered per object; shown as a plain ToolTip on hover.

Namespace DevComponents.DotNetBar

    Public Class SuperTooltipInfo
        Public Property HeaderText As String = ""
        Public Property BodyText As String = ""
        Public Property FooterText As String = ""
        Public Property BodyImage As Image
    End Class

    Public Class SuperTooltipEventArgs
        Inherits EventArgs

        Private ReadOnly mSource As Object

        Friend Sub New(source As Object)
            mSource = source
        End Sub

        ' The item the tooltip is for.
        Public ReadOnly Property Source As Object
            Get
                Return mSource
            End Get
        End Property

        Public Property Cancel As Boolean
    End Class

    Public Class SuperTooltip
        Inherits System.ComponentModel.Component

        Private ReadOnly mInfos As New Dictionary(Of Object, SuperTooltipInfo)
        Private mTip As ToolTip

        Public Event BeforeTooltipDisplay(sender As Object, e As SuperTooltipEventArgs)

        Public Property CheckTooltipPosition As Boolean = True
        Public Property PositionBelowControl As Boolean = True

        ' Text of the last tooltip shown (markup removed).
        Friend Property ShownText As String = ""

        Public Function GetSuperTooltip(item As Object) As SuperTooltipInfo
            Dim info As SuperTooltipInfo = Nothing
            If item IsNot Nothing Then mInfos.TryGetValue(item, info)
            Return info
        End Function

        ' Any object can be a key; a BaseItem also gets its hover hooked.
        Public Sub SetSuperTooltip(item As Object, info As SuperTooltipInfo)
            If item Is Nothing Then Return
            Dim bi As BaseItem = TryCast(item, BaseItem)
            If bi IsNot Nothing Then
                If mInfos.ContainsKey(item) Then
                    RemoveHandler bi.Hover, AddressOf OnHover
                    RemoveHandler bi.Unhover, AddressOf OnUnhover
                End If
                If info IsNot Nothing Then
                    AddHandler bi.Hover, AddressOf OnHover
                    AddHandler bi.Unhover, AddressOf OnUnhover
                End If
            End If
            If info Is Nothing Then
                mInfos.Remove(item)
            Else
                mInfos(item) = info
            End If
        End Sub

        ' Raises BeforeTooltipDisplay, then shows the (possibly edited) info.
        Public Sub ShowTooltip(item As Object)
            Dim e As New SuperTooltipEventArgs(item)
            RaiseEvent BeforeTooltipDisplay(Me, e)
            If e.Cancel Then Return
            Dim info As SuperTooltipInfo = GetSuperTooltip(item)
            If info Is Nothing Then Return
            Dim parts As New List(Of String)
            For Each s As String In New String() {info.HeaderText, info.BodyText, info.FooterText}
                s = StripMarkup(s).Trim()
                If s.Length > 0 Then parts.Add(s)
            Next
            ShownText = String.Join(vbCrLf, parts)
            Dim bi As BaseItem = TryCast(item, BaseItem)
            If bi Is Nothing OrElse bi.ItemControl Is Nothing OrElse ShownText.Length = 0 Then Return
            ' A new tip window each time, so it opens above a popup shown again since the last one.
            If mTip IsNot Nothing Then mTip.Dispose()
            mTip = New ToolTip
            Try
                mTip.Show(ShownText, bi.ItemControl, 0, bi.ItemControl.Height + 2, 5000)
            Catch ex As Exception
                ' No window to show it on yet.
            End Try
        End Sub

        Private Sub OnHover(item As BaseItem)
            ShowTooltip(item)
        End Sub

        Private Sub OnUnhover(item As BaseItem)
            If mTip IsNot Nothing Then mTip.Hide(item.ItemControl)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso mTip IsNot Nothing Then mTip.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
