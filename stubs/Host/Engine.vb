' Stand-in for the host application, written only for this add-in: images and their undo stack.
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports QuavoFen.IQL.Application
Imports QuavoFen.IQL.Operations

Namespace QuavoFen.IQL.Engine

    Public Enum mcImageQuickTypes
        mcImgQTGray
        mcImgQTRGB
        mcImgQTFloatGray
    End Enum

    ''' <summary>Describes the kind of an image.</summary>
    Public Class McImageType
        Friend ReadOnly Kind As mcImageQuickTypes

        Friend Sub New(kind As mcImageQuickTypes)
            Me.Kind = kind
        End Sub

        ''' <summary>-1 gives the type name; a channel number gives the channel's name.</summary>
        Public Function NameOfTypeOrChannel(channel As Integer) As String
            Select Case Kind
                Case mcImageQuickTypes.mcImgQTRGB
                    If channel < 0 Then Return "RGB"
                    Return New String() {"Red", "Green", "Blue"}(Math.Min(channel, 2))
                Case mcImageQuickTypes.mcImgQTFloatGray
                    Return "Float Gray"
                Case Else
                    Return "Gray"
            End Select
        End Function
    End Class

    Public Class McImage
        Private Shared s_count As Integer

        Friend ReadOnly Kind As mcImageQuickTypes
        ' Pixel values, index (channel * Height + y) * Width + x.
        Friend Data As Double()
        Friend Caption As String
        Friend Window As McWindow

        ''' <summary>Raised after the pixels changed, so the window repaints.</summary>
        Friend Event Changed As EventHandler

        Friend Sub New(width As Integer, height As Integer, kind As mcImageQuickTypes, Optional caption As String = Nothing)
            If width <= 0 OrElse height <= 0 Then Throw New ArgumentException("Image size must be positive")
            Me.Width = width
            Me.Height = height
            Me.Kind = kind
            Data = New Double(width * height * If(kind = mcImageQuickTypes.mcImgQTRGB, 3, 1) - 1) {}
            s_count += 1
            Me.Caption = If(String.IsNullOrEmpty(caption), "Image " & s_count, caption)
            Op = New McOperations(Me)
        End Sub

        ''' <summary>8-bit gray when every pixel has R = G = B, else RGB.</summary>
        Public Shared Function FromBitmap(bmp As Bitmap, Optional name As String = Nothing) As McImage
            Dim w As Integer = bmp.Width, h As Integer = bmp.Height
            Dim px(w * h * 4 - 1) As Byte
            Using b32 As New Bitmap(w, h, PixelFormat.Format32bppArgb)
                Using g As Graphics = Graphics.FromImage(b32)
                    g.DrawImageUnscaled(bmp, 0, 0)
                End Using
                Dim bd As BitmapData = b32.LockBits(New Rectangle(0, 0, w, h), ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb)
                For y As Integer = 0 To h - 1
                    Marshal.Copy(bd.Scan0 + y * bd.Stride, px, y * w * 4, w * 4)
                Next
                b32.UnlockBits(bd)
            End Using
            Dim gray As Boolean = True
            For i As Integer = 0 To w * h - 1
                If px(i * 4) <> px(i * 4 + 1) OrElse px(i * 4) <> px(i * 4 + 2) Then gray = False : Exit For
            Next
            Dim img As New McImage(w, h, If(gray, mcImageQuickTypes.mcImgQTGray, mcImageQuickTypes.mcImgQTRGB), name)
            For i As Integer = 0 To w * h - 1
                ' Memory order is B, G, R, A.
                For c As Integer = 0 To img.NumberOfChannels - 1
                    img.Data(c * w * h + i) = px(i * 4 + 2 - c)
                Next
            Next
            Return img
        End Function

        Public ReadOnly Property Width As Integer

        Public ReadOnly Property Height As Integer

        Public ReadOnly Property BitsPerChannel As Integer
            Get
                Return If(Kind = mcImageQuickTypes.mcImgQTFloatGray, 32, 8)
            End Get
        End Property

        Public ReadOnly Property NumberOfChannels As Integer
            Get
                Return If(Kind = mcImageQuickTypes.mcImgQTRGB, 3, 1)
            End Get
        End Property

        Public ReadOnly Property Type As McImageType
            Get
                Return New McImageType(Kind)
            End Get
        End Property

        Friend ReadOnly Property IsInteger As Boolean
            Get
                Return Kind <> mcImageQuickTypes.mcImgQTFloatGray
            End Get
        End Property

        Public ReadOnly Property Op As McOperations
        Public ReadOnly Property UndoStack As New McUndoStack()

        Public Function Value(x As Integer, y As Integer, Optional channel As Integer = 0) As Double
            If x < 0 OrElse y < 0 OrElse x >= Width OrElse y >= Height OrElse channel < 0 OrElse channel >= NumberOfChannels Then
                Throw New ArgumentOutOfRangeException("x, y, channel", String.Format("No pixel ({0}, {1}) channel {2} in a {3} x {4} image", x, y, channel, Width, Height))
            End If
            Return Data((channel * Height + y) * Width + x)
        End Function

        ''' <summary>A deep copy that is not visible.</summary>
        Public Function Duplicate() As McImage
            Dim img As New McImage(Width, Height, Kind)
            img.Data = CType(Data.Clone(), Double())
            Return img
        End Function

        ''' <summary>A new image of the given type.</summary>
        Public Function Convert(type As mcImageQuickTypes) As McImage
            Dim img As New McImage(Width, Height, type)
            Dim n As Integer = Width * Height
            For i As Integer = 0 To n - 1
                Dim v As Double
                If Kind = mcImageQuickTypes.mcImgQTRGB Then
                    v = 0.299 * Data(i) + 0.587 * Data(n + i) + 0.114 * Data(2 * n + i)
                Else
                    v = Data(i)
                End If
                If type = mcImageQuickTypes.mcImgQTFloatGray Then
                    img.Data(i) = v
                ElseIf type = mcImageQuickTypes.mcImgQTGray Then
                    img.Data(i) = McOperations.ToByteRange(v)
                Else
                    For c As Integer = 0 To 2
                        img.Data(c * n + i) = McOperations.ToByteRange(If(Kind = mcImageQuickTypes.mcImgQTRGB, Data(c * n + i), v))
                    Next
                End If
            Next
            Return img
        End Function

        ''' <summary>True opens a host window showing the image and puts it on top.</summary>
        Public Property Visible As Boolean
            Get
                Return Window IsNot Nothing
            End Get
            Set(value As Boolean)
                If value Then
                    If Window Is Nothing Then
                        Window = New McWindow()
                        Window.Caption = Caption
                        Window.Image = Me
                    End If
                    Window.Show()
                    McApplication.ThisApplication.Windows.MoveToTop(Window)
                ElseIf Window IsNot Nothing Then
                    Window.Close()
                End If
            End Set
        End Property

        Friend Sub RaiseChanged()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        ''' <summary>An RGB bitmap with values clamped to 0..255 for display.</summary>
        Public Function ToBitmap() As Bitmap
            Dim w As Integer = Width, h As Integer = Height, n As Integer = w * h
            Dim px(w * h * 4 - 1) As Byte
            For i As Integer = 0 To n - 1
                For c As Integer = 0 To 2
                    Dim ch As Integer = Math.Min(c, NumberOfChannels - 1)
                    px(i * 4 + 2 - c) = CByte(McOperations.ToByteRange(Data(ch * n + i)))
                Next
                px(i * 4 + 3) = 255
            Next
            Dim bmp As New Bitmap(w, h, PixelFormat.Format32bppArgb)
            Dim bd As BitmapData = bmp.LockBits(New Rectangle(0, 0, w, h), ImageLockMode.WriteOnly, PixelFormat.Format32bppArgb)
            For y As Integer = 0 To h - 1
                Marshal.Copy(px, y * w * 4, bd.Scan0 + y * bd.Stride, w * 4)
            Next
            bmp.UnlockBits(bd)
            Return bmp
        End Function
    End Class

    ''' <summary>One undo entry: a copy of the pixels and a description.</summary>
    Public Class McUndoEntry
        Public ReadOnly Property Image As McImage
        Public ReadOnly Property Description As String

        Friend Sub New(image As McImage, description As String)
            Me.Image = image
            Me.Description = description
        End Sub
    End Class

    Public Class McUndoStack
        Private ReadOnly m_entries As New List(Of McUndoEntry)

        Public Sub Push(image As McImage, flags As Integer, Optional a As Object = Nothing, Optional b As Object = Nothing, Optional description As String = "")
            m_entries.Add(New McUndoEntry(image.Duplicate(), description))
        End Sub

        ''' <summary>The last entry pushed, or Nothing.</summary>
        Public ReadOnly Property Top As McUndoEntry
            Get
                Return If(m_entries.Count = 0, Nothing, m_entries(m_entries.Count - 1))
            End Get
        End Property
    End Class

End Namespace
