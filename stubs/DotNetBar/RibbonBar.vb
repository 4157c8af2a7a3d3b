' Stand-in for the DotNetBar control library, written only for this add-in.
' RibbonBar: lays out its items in one row; with AutoSize it sizes itself to them.

Namespace DevComponents.DotNetBar

    Public Class RibbonBar
        Inherits Control

        Private Const Border As Integer = 4
        Private ReadOnly mFlow As FlowLayoutPanel = BaseItem.NewFlow(FlowDirection.LeftToRight)
        Private ReadOnly mItems As SubItemsCollection

        Public Sub New()
            mFlow.Location = New Point(Border, Border)
            Controls.Add(mFlow)
            mItems = New SubItemsCollection(mFlow)
        End Sub

        Public ReadOnly Property Items As SubItemsCollection
            Get
                Return mItems
            End Get
        End Property

        ' Only stored; nothing checks it.
        Public Property LicenseKey As String = ""
        Public Property Style As eDotNetBarStyle
        Public Property TitleVisible As Boolean = True
        Public Property AutoOverflowEnabled As Boolean
        Public Property ContainerControlProcessDialogKey As Boolean
        Public ReadOnly Property BackgroundStyle As New ElementStyle
        Public ReadOnly Property BackgroundMouseOverStyle As New ElementStyle
        Public ReadOnly Property TitleStyle As New ElementStyle
        Public ReadOnly Property TitleStyleMouseOver As New ElementStyle

        Public Sub RecalcLayout()
            LayoutTree(Me)
        End Sub

        ' Lays out c's descendants bottom-up, then c.
        Friend Shared Sub LayoutTree(c As Control)
            For Each child As Control In c.Controls
                LayoutTree(child)
            Next
            c.PerformLayout()
        End Sub

        Public Overrides Function GetPreferredSize(proposedSize As System.Drawing.Size) As System.Drawing.Size
            Return mFlow.GetPreferredSize(System.Drawing.Size.Empty) + New System.Drawing.Size(2 * Border, 2 * Border)
        End Function

        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            mFlow.Bounds = New Rectangle(New Point(Border, Border), mFlow.GetPreferredSize(System.Drawing.Size.Empty))
            If AutoSize Then Me.Size = GetPreferredSize(System.Drawing.Size.Empty)
        End Sub

        ' Handlers of VisibleChanged read the size, so an auto-sized bar fits its items first.
        Protected Overrides Sub OnVisibleChanged(e As EventArgs)
            If AutoSize Then RecalcLayout()
            MyBase.OnVisibleChanged(e)
        End Sub
    End Class

End Namespace
