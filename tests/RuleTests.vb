Imports Xunit

''' <summary>The rules behind what a user does: enabling per operator type, where the number goes, restoring.</summary>
Public Class RuleTests

    ''' <summary>
    ''' Each test starts from first-start settings with two 2-pixel gray images. Opening b first and
    ''' a second leaves a on top of the window stack. The panel then offers a as Image1 and b as
    ''' Image2, and both have the same size, so image-mode operations can run.
    ''' </summary>
    Public Sub New()
        Reset()
        OpenImage("b", 2, 4)
        OpenImage("a", 10, 250)
    End Sub

    ' index (type), Number chosen, then enabled: second combo, Image/Number choice, spinner, Apply as Float
    <Theory()> _
    <InlineData(0, False, True, True, False, True)> _
    <InlineData(1, False, True, True, True, True)> _
    <InlineData(7, False, False, False, True, True)> _
    <InlineData(9, False, False, False, False, True)> _
    <InlineData(15, False, True, True, False, False)> _
    <InlineData(15, True, False, True, True, False)> _
    Public Sub EnableControls_FollowsTheOperatorType(ByVal index As Integer, ByVal number As Boolean, ByVal combo2 As Boolean, _
                                                     ByVal choice As Boolean, ByVal spinner As Boolean, ByVal float As Boolean)
        ' The spinner is set to 1.5 whatever the row. The flags in each row are read after the
        ' operation button and the Image or Number choice are clicked. Index 9 (Inverse, 255 - A
        ' in the results table of UsageTests) takes no operand at all. Index 7 (Set) takes only
        ' the number. Index 15 (And) turns off Apply as Float in both modes.
        Choose(index, number, 1.5)
        Assert.Equal(combo2, Find("ComboBoxItem2").Enabled)
        Assert.Equal(choice, Find("CheckBoxItemImage").Enabled)
        Assert.Equal(choice, Find("CheckBoxItemNumber").Enabled)
        Assert.Equal(spinner, Find("fpDecimals").Enabled)
        Assert.Equal(float, Find("ButtonItemApplyFloat").Enabled)
    End Sub

    ''' <summary>
    ''' Index 15 is the bitwise And, and here it takes a number operand. The spinner then takes
    ''' whole numbers from 0 up. Choosing index 0 again must bring back two decimals and a negative
    ''' minimum, so the spinner follows each change of operation and not only the first one.
    ''' </summary>
    <Fact()> _
    Public Sub PositiveIntegerSpinner_TakesWholeNonNegativeNumbers()
        Dim dlg As QuavoFen.Addins.Operations.OperationsDlg = OpenPanel()
        Click("OpButton15")
        Click("CheckBoxItemNumber")
        Assert.Equal(0, dlg.fpDecimals.DecimalPlaces)
        Assert.Equal(0.0, dlg.fpDecimals.Minimum)
        Click("OpButton0")
        Assert.Equal(2, dlg.fpDecimals.DecimalPlaces)
        Assert.True(dlg.fpDecimals.Minimum < 0)
    End Sub

    ' index, Number chosen, the setting that takes the spinner's number
    <Theory()> _
    <InlineData(1, False, "OperationsOffsetValue")> _
    <InlineData(2, False, "OperationsScaleValue")> _
    <InlineData(0, False, "OperationsValue")> _
    <InlineData(1, True, "OperationsValue")> _
    Public Sub ReadNumber_StoresTheSpinnerWhereTheTypeSays(ByVal index As Integer, ByVal number As Boolean, ByVal key As String)
        ' Reset stored offset 0, scale 1 and value 0. Only the key named in the row may change to
        ' 3, and the other two keep those defaults. For subtract (index 1), the spinner feeds the
        ' offset in Image mode but the plain number in Number mode.
        Choose(index, number, 3)
        Click("ButtonItemApplyNew")
        For Each k As String In New String() {"OperationsOffsetValue", "OperationsScaleValue", "OperationsValue"}
            ' Settings.Get is given Nothing as its default, so a key that was never stored would
            ' fail this comparison rather than pass by chance.
            Assert.Equal(If(k = key, 3.0, If(k = "OperationsScaleValue", 1.0, 0.0)), CDbl(Settings.Get(k, Nothing)))
        Next
    End Sub

    <Fact()> _
    Public Sub FirstOpen_RestoresTheSavedOperationAndOperand()
        ' The settings are stored before the panel is first opened, so the dialog must read them
        ' when it starts. A False here means Number is the saved operand.
        Settings.Set("OperationsIndex", 1)
        Settings.Set("OperationsImageElseNumber", False)
        Settings.Set("OperationsValue", 7)
        Dim dlg As QuavoFen.Addins.Operations.OperationsDlg = OpenPanel()
        ' The buttons sit in rows of seven, so index i is row i \ 7, column i Mod 7. Index 1 is
        ' therefore row 0, column 1.
        Assert.True(CType(dlg.ItemContainerOpButtons.SubItems(0).SubItems(1), DevComponents.DotNetBar.ButtonItem).Checked)
        Assert.False(CType(dlg.ItemContainerOpButtons.SubItems(0).SubItems(0), DevComponents.DotNetBar.ButtonItem).Checked)
        Assert.True(CType(Find("CheckBoxItemNumber"), RadioButton).Checked)
        Assert.Equal("Image1 - Number", Find("LabelItemOperation").Text)
        Assert.Equal(7.0, dlg.fpDecimals.Value)
    End Sub

    <Fact()> _
    Public Sub FirstOpen_TakesTheFirstOperationForASavedIndexOutsideTheList()
        ' The 21 buttons have the indices 0 to 20, so a saved 21 lies just past the last one. The
        ' panel must then fall back to index 0, which is add.
        Settings.Set("OperationsIndex", 21)
        Dim dlg As QuavoFen.Addins.Operations.OperationsDlg = OpenPanel()
        Assert.True(CType(dlg.ItemContainerOpButtons.SubItems(0).SubItems(0), DevComponents.DotNetBar.ButtonItem).Checked)
        Assert.Equal("Image1 + Image2", Find("LabelItemOperation").Text)
    End Sub

End Class
