' Stand-in for the host application, written only for this add-in: shared controls and helpers.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports QuavoFen.IQL.Application
Imports QuavoFen.IQL.Engine

Namespace QuavoFen.Controls.Common.Vb

    ''' <summary>Base of the add-in's panels.</summary>
    Public Class McUserControl
        Inherits UserControl
        Implements ISupportInitialize

        Protected m_mcWindows As Object = McApplication.ThisApplication.Windows

        Public Property Application As McApplication
        Public Property LoadSaveSettings As Boolean

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A number box: a docked NumericUpDown with Double properties.</summary>
    Public Class McNumericUpDownForm
        Inherits UserControl
        Implements ISupportInitialize

        ' Decimal cannot hold Double's range.
        Private Const DecLimit As Double = 7.9E+28

        Private ReadOnly m_spin As New Spin()

        ' Exposes the commit of typed text; Mono can leave UserEdit unset after a one-key edit, so it is not asked.
        Private Class Spin
            Inherits NumericUpDown

            Friend Sub Commit()
                ValidateEditText()
            End Sub
        End Class

        Public Sub New()
            m_spin.Dock = DockStyle.Fill
            Controls.Add(m_spin)
            Size = New Size(80, m_spin.PreferredHeight)
        End Sub

        Private Shared Function ToDec(v As Double) As Decimal
            If Double.IsNaN(v) Then Return 0D
            Return CDec(Math.Max(-DecLimit, Math.Min(DecLimit, v)))
        End Function

        ''' <summary>Reading commits typed text; setting clamps into [Minimum, Maximum].</summary>
        Public Property Value As Double
            Get
                m_spin.Commit()
                Return CDbl(m_spin.Value)
            End Get
            Set(value As Double)
                m_spin.Value = Math.Max(m_spin.Minimum, Math.Min(m_spin.Maximum, ToDec(value)))
            End Set
        End Property

        Public Property Minimum As Double
            Get
                Return CDbl(m_spin.Minimum)
            End Get
            Set(value As Double)
                m_spin.Minimum = ToDec(value)
            End Set
        End Property

        Public Property Maximum As Double
            Get
                Return CDbl(m_spin.Maximum)
            End Get
            Set(value As Double)
                m_spin.Maximum = ToDec(value)
            End Set
        End Property

        Public Property Increment As Double
            Get
                Return CDbl(m_spin.Increment)
            End Get
            Set(value As Double)
                m_spin.Increment = ToDec(Math.Abs(value))
            End Set
        End Property

        Public Property DecimalPlaces As Integer
            Get
                Return m_spin.DecimalPlaces
            End Get
            Set(value As Integer)
                m_spin.DecimalPlaces = Math.Max(0, Math.Min(28, value))
            End Set
        End Property

        ' Stored only.
        Public Property AutoSpin As Boolean
        Public Property ShowSlider As Boolean
        Public Property UpDownWidth As Long

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>One shared SuperTooltip and helpers to fill it.</summary>
    Public Class MySuperTooltip
        Private Shared s_tooltip As DevComponents.DotNetBar.SuperTooltip

        Public Shared ReadOnly Property SuperTooltip As DevComponents.DotNetBar.SuperTooltip
            Get
                If s_tooltip Is Nothing Then s_tooltip = New DevComponents.DotNetBar.SuperTooltip()
                Return s_tooltip
            End Get
        End Property

        Public Shared Sub AddSuperTooltip(item As Object, header As String, image As Image, body As String, footer As String)
            Dim info As New DevComponents.DotNetBar.SuperTooltipInfo()
            info.HeaderText = header
            info.BodyText = body
            info.FooterText = footer
            info.BodyImage = image
            SuperTooltip.SetSuperTooltip(item, info)
        End Sub

        ''' <summary>Gives every ribbon item under ctrl that has no tooltip one.</summary>
        Public Shared Sub AddSuperTooltipToTree(ctrl As Control, recurse As Boolean, footer As String)
            If ctrl Is Nothing Then Return
            Dim bar As DevComponents.DotNetBar.RibbonBar = TryCast(ctrl, DevComponents.DotNetBar.RibbonBar)
            If bar IsNot Nothing Then
                For Each item As DevComponents.DotNetBar.BaseItem In bar.Items
                    AddItemTooltips(item, footer)
                Next
            End If
            If recurse Then
                For Each child As Control In ctrl.Controls
                    AddSuperTooltipToTree(child, True, footer)
                Next
            End If
        End Sub

        Private Shared Sub AddItemTooltips(item As DevComponents.DotNetBar.BaseItem, footer As String)
            If SuperTooltip.GetSuperTooltip(item) Is Nothing Then
                ' The tooltip removes markup when it shows the header.
                AddSuperTooltip(item, If(String.IsNullOrEmpty(item.Text), item.Name, item.Text), Nothing, "", footer)
            End If
            For Each subItem As DevComponents.DotNetBar.BaseItem In item.SubItems
                AddItemTooltips(subItem, footer)
            Next
        End Sub
    End Class

    ''' <summary>Window helpers.</summary>
    Public Class Common

        ''' <summary>The open windows, most recently activated first.</summary>
        Public Shared Function WindowsActivationStack() As ArrayList
            Return New ArrayList(McApplication.ThisApplication.Windows)
        End Function

        ''' <summary>The window's image scaled to size (-1: 24 px small, 64 px else), aspect kept.</summary>
        Public Shared Function GetWindowThumbnail(win As McWindow, size As Integer, small As Boolean) As Image
            Dim img As McImage = GetImageFromWindow(win)
            If img Is Nothing Then Return Nothing
            If size <= 0 Then size = If(small, 24, 64)
            Dim f As Double = size / Math.Max(img.Width, img.Height)
            Dim w As Integer = Math.Max(1, CInt(img.Width * f)), h As Integer = Math.Max(1, CInt(img.Height * f))
            Dim thumb As New Bitmap(w, h)
            Using src As Bitmap = img.ToBitmap(), g As Graphics = Graphics.FromImage(thumb)
                g.InterpolationMode = If(f >= 1, InterpolationMode.NearestNeighbor, InterpolationMode.HighQualityBilinear)
                g.PixelOffsetMode = PixelOffsetMode.Half
                g.DrawImage(src, New Rectangle(0, 0, w, h))
            End Using
            Return thumb
        End Function

        Public Shared Function GetImageFromWindow(win As McWindow) As McImage
            If win Is Nothing Then Return Nothing
            Return win.Image
        End Function
    End Class

End Namespace
