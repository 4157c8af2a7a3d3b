Imports QuavoFen.IQL.Application
Imports QuavoFen.IQL.Engine

''' <summary>
''' Drives the add-in as a user does: the host's form holds an OperationsRibbon, the calculator
''' button opens the panel, and its controls are found by name and clicked.
''' </summary>
Friend Module Panel

    Public ReadOnly Settings As McSettings = McApplication.ThisApplication.Settings("Application", "Global")

    ''' <summary>Closes what the last test left open and stores the settings of a first start.</summary>
    Public Sub Reset()
        For Each f As Form In System.Windows.Forms.Application.OpenForms.Cast(Of Form).ToList()
            If TypeOf f Is McWindow Then f.Close() Else f.Dispose()
        Next
        Settings.Set("OperationsIndex", 0)
        Settings.Set("OperationsImageElseNumber", True)
        Settings.Set("OperationsOffsetValue", 0)
        Settings.Set("OperationsScaleValue", 1)
        Settings.Set("OperationsValue", 0)
    End Sub

    ''' <summary>Opens a one-row 8-bit gray image as a host window; it goes on top of the stack.</summary>
    Public Function OpenImage(ByVal name As String, ByVal ParamArray pixels As Integer()) As McImage
        Dim bmp As New Bitmap(pixels.Length, 1)
        For x As Integer = 0 To pixels.Length - 1
            bmp.SetPixel(x, 0, Color.FromArgb(pixels(x), pixels(x), pixels(x)))
        Next
        Dim img As McImage = McImage.FromBitmap(bmp, name)
        img.Visible = True
        Return img
    End Function

    Public Function Pixels(ByVal img As McImage) As Double()
        Return Enumerable.Range(0, img.Width).Select(Function(x) img.Value(x, 0)).ToArray()
    End Function

    ''' <summary>Shows the host's form with the ribbon and opens the panel with the calculator button.</summary>
    Public Function OpenPanel() As QuavoFen.Addins.Operations.OperationsDlg
        Dim host As New Form
        Dim ribbon As New QuavoFen.Addins.Operations.OperationsRibbon
        host.Controls.Add(ribbon)
        host.Show()
        Click("ButtonItemArithmetics")
        Return ribbon.OperationsDlg1
    End Function

    Public Function Find(ByVal name As String) As Control
        For Each f As Form In System.Windows.Forms.Application.OpenForms
            Dim found As Control() = f.Controls.Find(name, True)
            If found.Length > 0 Then Return found(0)
        Next
        Throw New Xunit.Sdk.XunitException("No control " & name)
    End Function

    Public Sub Click(ByVal name As String)
        CObj(Find(name)).PerformClick()
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>Picks operation index and Image or Number, and the spinner's number.</summary>
    Public Sub Choose(ByVal index As Integer, ByVal number As Boolean, ByVal n As Double)
        Dim dlg As QuavoFen.Addins.Operations.OperationsDlg = OpenPanel()
        Click("OpButton" & index)
        Click(If(number, "CheckBoxItemNumber", "CheckBoxItemImage"))
        dlg.fpDecimals.Value = n
    End Sub

    ''' <summary>
    ''' Clicks the button, closes the modal box with the given caption when it shows, and returns
    ''' the box's text (Nothing when no box showed).
    ''' </summary>
    Public Function ClickAndCloseBox(ByVal button As String, ByVal caption As String) As String
        Dim text As String = Nothing
        Dim timer As New Timer()
        timer.Interval = 100
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In System.Windows.Forms.Application.OpenForms.Cast(Of Form).ToList()
                                       If f.Text = caption Then
                                           text = String.Join(vbLf, f.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic) _
                                               .Where(Function(fi) fi.FieldType Is GetType(String)).Select(Function(fi) CStr(fi.GetValue(f))))
                                           f.Close()
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Click(button)
        timer.Dispose()
        Return text
    End Function

End Module
