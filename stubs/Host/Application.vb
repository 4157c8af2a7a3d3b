' Stand-in for the host application, written only for this add-in: application, settings, windows.
Imports System.Drawing.Drawing2D
Imports QuavoFen.IQL.Engine

Namespace QuavoFen.IQL.Application

    Public Class McApplication
        Private Shared ReadOnly s_app As New McApplication()
        Private ReadOnly m_settings As New Dictionary(Of String, McSettings)
        Private ReadOnly m_windows As New McWindows()

        Private Sub New()
        End Sub

        Public Shared ReadOnly Property ThisApplication As McApplication
            Get
                Return s_app
            End Get
        End Property

        ''' <summary>The same settings object for the same section and name, kept in memory.</summary>
        Public Function Settings(section As String, name As String) As McSettings
            Dim key As String = section & ChrW(0) & name
            Dim s As McSettings = Nothing
            If Not m_settings.TryGetValue(key, s) Then
                s = New McSettings()
                m_settings(key) = s
            End If
            Return s
        End Function

        Public ReadOnly Property Windows As McWindows
            Get
                Return m_windows
            End Get
        End Property
    End Class

    Public Class McSettings
        Private ReadOnly m_values As New Dictionary(Of String, Object)

        ''' <summary>The stored value, else the default.</summary>
        Public Function [Get](key As String, defaultValue As Object) As Object
            Dim v As Object = Nothing
            Return If(m_values.TryGetValue(key, v), v, defaultValue)
        End Function

        Public Sub [Set](key As String, value As Object)
            m_values(key) = value
        End Sub
    End Class

    ''' <summary>The open windows, most recently activated first.</summary>
    Public Class McWindows
        Inherits List(Of McWindow)

        Friend Sub MoveToTop(win As McWindow)
            Remove(win)
            Insert(0, win)
        End Sub
    End Class

    ''' <summary>A top-level window showing one image, scaled up for small images.</summary>
    Public Class McWindow
        Inherits Form

        Private m_image As McImage
        Private m_bitmap As Bitmap

        Public Sub New()
            DoubleBuffered = True
            ResizeRedraw = True
            BackColor = Color.DimGray
            StartPosition = FormStartPosition.WindowsDefaultLocation
        End Sub

        Public Property Caption As String
            Get
                Return Text
            End Get
            Set(value As String)
                Text = value
            End Set
        End Property

        Public Property Image As McImage
            Get
                Return m_image
            End Get
            Set(value As McImage)
                If m_image IsNot Nothing Then RemoveHandler m_image.Changed, AddressOf ImageChanged
                m_image = value
                If m_image IsNot Nothing Then
                    AddHandler m_image.Changed, AddressOf ImageChanged
                    Dim zoom As Integer = Math.Max(1, Math.Min(16, 256 \ Math.Max(m_image.Width, m_image.Height)))
                    ClientSize = New Size(Math.Max(160, m_image.Width * zoom), m_image.Height * zoom)
                End If
                ImageChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Private Sub ImageChanged(sender As Object, e As EventArgs)
            If m_bitmap IsNot Nothing Then m_bitmap.Dispose()
            m_bitmap = Nothing
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If m_image Is Nothing Then Return
            If m_bitmap Is Nothing Then m_bitmap = m_image.ToBitmap()
            ' Largest fit that keeps the aspect ratio, nearest neighbour.
            Dim cs As Size = ClientSize
            Dim f As Double = Math.Min(cs.Width / m_image.Width, cs.Height / m_image.Height)
            Dim w As Integer = CInt(m_image.Width * f), h As Integer = CInt(m_image.Height * f)
            e.Graphics.InterpolationMode = InterpolationMode.NearestNeighbor
            e.Graphics.PixelOffsetMode = PixelOffsetMode.Half
            e.Graphics.DrawImage(m_bitmap, New Rectangle((cs.Width - w) \ 2, (cs.Height - h) \ 2, w, h))
        End Sub

        Protected Overrides Sub OnActivated(e As EventArgs)
            MyBase.OnActivated(e)
            If Not IsDisposed Then McApplication.ThisApplication.Windows.MoveToTop(Me)
        End Sub

        Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
            McApplication.ThisApplication.Windows.Remove(Me)
            If m_image IsNot Nothing Then
                RemoveHandler m_image.Changed, AddressOf ImageChanged
                If m_image.Window Is Me Then m_image.Window = Nothing
            End If
            MyBase.OnFormClosed(e)
        End Sub
    End Class

End Namespace
