' Stand-in for the host application, written only for this add-in: application, settings (kept in a
' text file beside the program), windows.
Imports System.Drawing.Drawing2D
Imports QuavoFen.IQL.Engine

Namespace QuavoFen.IQL.Application

    Public Class McApplication
        Private Shared ReadOnly s_app As New McApplication()
        Private ReadOnly m_settings As New Dictionary(Of String, McSettings)
        Private ReadOnly m_windows As New McWindows()
        ' The settings file beside the program: one "section, name, key, value" line (tab-separated) per value.
        Private ReadOnly m_settingsFile As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "settings.txt")
        Private m_settingsRead As Boolean

        Private Sub New()
        End Sub

        Public Shared ReadOnly Property ThisApplication As McApplication
            Get
                Return s_app
            End Get
        End Property

        ''' <summary>The same settings object for the same section and name; the file is read on first use.</summary>
        Public Function Settings(section As String, name As String) As McSettings
            If Not m_settingsRead Then
                m_settingsRead = True
                If IO.File.Exists(m_settingsFile) Then
                    For Each line As String In IO.File.ReadAllLines(m_settingsFile)
                        Dim f As String() = line.Split(ControlChars.Tab)
                        If f.Length = 4 Then Settings(f(0), f(1)).Load(f(2), f(3))
                    Next
                End If
            End If
            Dim key As String = section & ControlChars.Tab & name
            Dim s As McSettings = Nothing
            If Not m_settings.TryGetValue(key, s) Then
                s = New McSettings(AddressOf SaveSettings)
                m_settings(key) = s
            End If
            Return s
        End Function

        Private Sub SaveSettings()
            Dim lines As New List(Of String)
            For Each section As KeyValuePair(Of String, McSettings) In m_settings
                For Each v As KeyValuePair(Of String, Object) In section.Value.Values
                    lines.Add(section.Key & ControlChars.Tab & v.Key & ControlChars.Tab & Convert.ToString(v.Value, Globalization.CultureInfo.InvariantCulture))
                Next
            Next
            IO.File.WriteAllLines(m_settingsFile, lines)
        End Sub

        Public ReadOnly Property Windows As McWindows
            Get
                Return m_windows
            End Get
        End Property
    End Class

    Public Class McSettings
        Friend ReadOnly Values As New Dictionary(Of String, Object)
        Private ReadOnly m_save As Action

        Friend Sub New(save As Action)
            m_save = save
        End Sub

        ' A value read from the file: a number or True/False, else the text.
        Friend Sub Load(key As String, text As String)
            Dim d As Double, b As Boolean
            If Double.TryParse(text, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, d) Then
                Values(key) = d
            ElseIf Boolean.TryParse(text, b) Then
                Values(key) = b
            Else
                Values(key) = text
            End If
        End Sub

        ''' <summary>The stored value, else the default.</summary>
        Public Function [Get](key As String, defaultValue As Object) As Object
            Dim v As Object = Nothing
            Return If(Values.TryGetValue(key, v), v, defaultValue)
        End Function

        ''' <summary>Stores the value and writes the settings file.</summary>
        Public Sub [Set](key As String, value As Object)
            Values(key) = value
            m_save()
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
