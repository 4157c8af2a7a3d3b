Imports Xunit
Imports DevComponents.DotNetBar
Imports QuavoFen.IQL.Engine
Imports QuavoFen.Controls.Common.Vb

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>One test for each thing a user does, run through the ribbon as the host shows it.</summary>
Public Class UsageTests

    ''' <summary>
    ''' Reset closes the forms and rewrites the settings that every test shares through the Panel
    ''' module. Test parallelization is turned off for that reason.
    ''' </summary>
    Public Sub New()
        Reset()
    End Sub

    <Fact()> _
    Public Sub Start_ShowsTheCalculatorButton()
        ' The host form is built by hand instead of through OpenPanel, so the button is checked
        ' before anyone clicks it.
        Dim host As New Form
        host.Controls.Add(New QuavoFen.Addins.Operations.OperationsRibbon)
        host.Show()
        Dim button As Button = CType(Find("ButtonItemArithmetics"), Button)
        Assert.True(button.Visible)
        Assert.Equal("Operations", button.Text)
        Assert.NotNull(button.Image)
    End Sub

    <Fact()> _
    Public Sub OpenPanel_FillsCombosFromTheActivationStackEveryTime()
        ' b is opened before a, so the activation stack is a, b. Combo1 lists the images in stack
        ' order and selects the top one. Combo2 selects the second, so the default operation uses
        ' two different images.
        OpenImage("b", 1, 2)
        OpenImage("a", 3, 4)
        Dim dlg As QuavoFen.Addins.Operations.OperationsDlg = OpenPanel()
        Dim combo1 As ComboBox = CType(Find("ComboBoxItem1"), ComboBox)
        Dim combo2 As ComboBox = CType(Find("ComboBoxItem2"), ComboBox)
        Assert.Equal(New String() {"a", "b"}, combo1.Items.Cast(Of Object).Select(Function(i) i.ToString()).ToArray())
        Assert.NotNull(CType(combo1.Items(0), DevComponents.Editors.ComboItem).Image)
        Assert.Equal(0, combo1.SelectedIndex)
        Assert.Equal(1, combo2.SelectedIndex)
        Assert.Equal("Image1 + Image2", Find("LabelItemOperation").Text)
        ' There are three rows, and the third holds seven buttons, which gives the indices 0 to 20
        ' used in Operations_ComputeTheirResults.
        Assert.Equal(3, dlg.ItemContainerOpButtons.SubItems.Count)
        Assert.Equal(7, dlg.ItemContainerOpButtons.SubItems(2).SubItems.Count)

        ' Image c is opened between two clicks of the calculator button. The lists must then be
        ' rebuilt, with c first and all three images in combo2, rather than kept from the first
        ' opening.
        Click("ButtonItemArithmetics")
        OpenImage("c", 5, 6)
        Click("ButtonItemArithmetics")
        Assert.Equal("c", combo1.Items(0).ToString())
        Assert.Equal(3, combo2.Items.Count)
    End Sub

    <Fact()> _
    Public Sub ChooseOperation_ChecksItsButtonAndSavesTheIndex()
        OpenImage("a", 1)
        Dim dlg As QuavoFen.Addins.Operations.OperationsDlg = OpenPanel()
        ' Index 3 is divide. It lies in row 0, column 3, and it is the first operation here whose
        ' spinner is labelled as a scale.
        Click("OpButton3")
        Dim row As BaseItem = dlg.ItemContainerOpButtons.SubItems(0)
        Assert.True(CType(row.SubItems(3), ButtonItem).Checked)
        Assert.False(CType(row.SubItems(0), ButtonItem).Checked)
        Assert.Equal(3, Settings.Get("OperationsIndex", -1))
        Assert.Equal("Image1 / Image2 * Scale", Find("LabelItemOperation").Text)
        Assert.Equal("Scaling Factor", Find("LabelItemNumber").Text)
    End Sub

    <Fact()> _
    Public Sub ChooseOperand_NumberSwitchesTheExpressionAndControls()
        OpenImage("a", 1)
        OpenPanel()
        Click("CheckBoxItemNumber")
        Assert.Equal("Image1 + Number", Find("LabelItemOperation").Text)
        Assert.False(Find("ComboBoxItem2").Enabled)
        Assert.True(Find("fpDecimals").Enabled)
        Click("CheckBoxItemImage")
        Assert.Equal("Image1 + Image2", Find("LabelItemOperation").Text)
        Assert.True(Find("ComboBoxItem2").Enabled)
    End Sub

    <Fact()> _
    Public Sub Apply_ChangesImage1InPlaceWithAnUndoEntry()
        ' Add in Image mode gives 10 + 2 = 12 and 250 + 4 = 254. The undo entry must hold a's
        ' pixels from before the change. The spinner's 7 is not used by an image-mode add, but it
        ' is still saved as OperationsValue. The panel hides after Apply.
        OpenImage("b", 2, 4)
        Dim a As McImage = OpenImage("a", 10, 250)
        Choose(0, False, 7)
        Click("ButtonItemApply")
        Assert.Equal(New Double() {12, 254}, Pixels(a))
        Assert.Equal("Add", a.UndoStack.Top.Description)
        Assert.Equal(New Double() {10, 250}, Pixels(a.UndoStack.Top.Image))
        Assert.Equal(7.0, Settings.Get("OperationsValue", 0))
        Assert.False(Find("RibbonBarOps").Visible)
    End Sub

    <Fact()> _
    Public Sub ApplyToNew_ShowsTheResultInANewWindow()
        OpenImage("b", 2, 4)
        Dim a As McImage = OpenImage("a", 10, 250)
        ' Subtract in Number mode stores 5 as the number, not as the offset, so the results are 10
        ' - 5 = 5 and 250 - 5 = 245. The result opens as a new window on top. The stack then holds
        ' three windows, and a is left unchanged.
        Choose(1, True, 5)
        Click("ButtonItemApplyNew")
        Dim result As McImage = Common.GetImageFromWindow(CType(Common.WindowsActivationStack()(0), QuavoFen.IQL.Application.McWindow))
        Assert.NotSame(a, result)
        Assert.Equal(New Double() {5, 245}, Pixels(result))
        Assert.Equal(False, Settings.Get("OperationsImageElseNumber", True))
        Assert.Equal(New Double() {10, 250}, Pixels(a))
        Assert.Equal(3, Common.WindowsActivationStack().Count)
    End Sub

    <Fact()> _
    Public Sub ApplyAsFloat_KeepsFractionsInANewFloatImage()
        OpenImage("b", 2, 4)
        Dim a As McImage = OpenImage("a", 1, 250)
        ' Divide by the number 8 gives 1 / 8 = 0.125 and 250 / 8 = 31.25. An 8-bit result would
        ' round these to 0 and 31, so the exact values show that the result is a 32-bit float
        ' image.
        Choose(3, True, 8)
        Click("ButtonItemApplyFloat")
        Dim result As McImage = Common.GetImageFromWindow(CType(Common.WindowsActivationStack()(0), QuavoFen.IQL.Application.McWindow))
        Assert.Equal(32, result.BitsPerChannel)
        Assert.Equal(New Double() {0.125, 31.25}, Pixels(result))
        Assert.Equal(New Double() {1, 250}, Pixels(a))
    End Sub

    <Theory()> _
    <InlineData("ButtonItemApply", "Apply operation error")> _
    <InlineData("ButtonItemApplyNew", "New operation error")> _
    <InlineData("ButtonItemApplyFloat", "Floating operation error")> _
    Public Sub Errors_ShowTheEngineMessageAndClose(ByVal button As String, ByVal caption As String)
        ' Image a is 2 x 1 and b is 3 x 1, so the engine refuses the operation before it writes
        ' any pixel. Its message puts Image1's size first. Each button shows that message in a box
        ' with its own caption, and after the error a is unchanged and the panel is hidden.
        OpenImage("b", 2, 4, 6)
        Dim a As McImage = OpenImage("a", 10, 250)
        Choose(0, False, 0)
        Dim text As String = ClickAndCloseBox(button, caption)
        Assert.Contains("Images must have the same size: 2 x 1 and 3 x 1", text)
        Assert.Equal(New Double() {10, 250}, Pixels(a))
        Assert.False(Find("RibbonBarOps").Visible)
    End Sub

    <Fact()> _
    Public Sub ImageTooltip_ShowsCaptionSizeAndType()
        ' Combo2 holds b, whose pixels have R = G = B, so it loads as 8-bit gray. The tooltip
        ' therefore reads Gray (8bpp) and 3 x 1.
        OpenImage("b", 2, 4, 6)
        OpenImage("a", 10, 250)
        Dim dlg As QuavoFen.Addins.Operations.OperationsDlg = OpenPanel()
        MySuperTooltip.SuperTooltip.ShowTooltip(dlg.ComboBoxItem2)
        Dim info As SuperTooltipInfo = MySuperTooltip.SuperTooltip.GetSuperTooltip(dlg.ComboBoxItem2)
        Assert.Equal("b", info.HeaderText)
        Assert.Contains("<b>Size </b>: 3 x 1", info.FooterText)
        Assert.Contains("<b>Type </b>: Gray (8bpp)", info.FooterText)
    End Sub

    ' index, n, image 2 or n used as offset/scale, image-mode result, number-mode result, for
    ' A = 4, 10, 100, 250 and B = 2, 4, 50, 6 on 8-bit images.
    <Theory()> _
    <InlineData(0, 5, New Integer() {6, 14, 150, 255}, New Integer() {9, 15, 105, 255})> _
    <InlineData(1, 5, New Integer() {7, 11, 55, 249}, New Integer() {0, 5, 95, 245})> _
    <InlineData(2, 2, New Integer() {16, 80, 255, 255}, New Integer() {8, 20, 200, 255})> _
    <InlineData(3, 2, New Integer() {4, 5, 4, 83}, New Integer() {2, 5, 50, 125})> _
    <InlineData(4, 5, New Integer() {2, 6, 50, 244}, New Integer() {1, 5, 95, 245})> _
    <InlineData(5, 5, New Integer() {2, 4, 50, 6}, New Integer() {4, 5, 5, 5})> _
    <InlineData(6, 5, New Integer() {4, 10, 100, 250}, New Integer() {5, 10, 100, 250})> _
    <InlineData(7, 5, New Integer() {5, 5, 5, 5}, New Integer() {5, 5, 5, 5})> _
    <InlineData(8, 6, New Integer() {3, 7, 75, 128}, New Integer() {5, 8, 53, 128})> _
    <InlineData(9, 0, New Integer() {251, 245, 155, 5}, New Integer() {251, 245, 155, 5})> _
    <InlineData(10, 0, New Integer() {1, 2, 5, 6}, New Integer() {1, 2, 5, 6})> _
    <InlineData(11, 2, New Integer() {16, 100, 255, 255}, New Integer() {16, 100, 255, 255})> _
    <InlineData(12, 0, New Integer() {2, 3, 10, 16}, New Integer() {2, 3, 10, 16})> _
    <InlineData(13, 0, New Integer() {16, 100, 255, 255}, New Integer() {16, 100, 255, 255})> _
    <InlineData(14, 0.5, New Integer() {16, 255, 255, 255}, New Integer() {2, 3, 10, 16})> _
    <InlineData(15, 12, New Integer() {0, 0, 32, 2}, New Integer() {4, 8, 4, 8})> _
    <InlineData(16, 12, New Integer() {6, 14, 118, 254}, New Integer() {12, 14, 108, 254})> _
    <InlineData(17, 12, New Integer() {255, 255, 223, 253}, New Integer() {251, 247, 251, 247})> _
    <InlineData(18, 12, New Integer() {6, 14, 86, 252}, New Integer() {8, 6, 104, 246})> _
    <InlineData(19, 12, New Integer() {249, 241, 137, 1}, New Integer() {243, 241, 147, 1})> _
    <InlineData(20, 0, New Integer() {251, 245, 155, 5}, New Integer() {251, 245, 155, 5})> _
    Public Sub Operations_ComputeTheirResults(ByVal index As Integer, ByVal n As Double, ByVal imageResult As Integer(), ByVal numberResult As Integer())
        ' Apply changes a in place, so each mode starts again from Reset with fresh images. Here
        ' are three traced rows. Index 1 in Number mode gives 4 - 5 = -1, clamped to 0. Index 3 in
        ' Image mode gives 250 / 6 * 2 = 83.3, which rounds to 83. Index 14 in Number mode gives
        ' 250 ^ 0.5 = 15.8, which rounds to 16.
        For Each number As Boolean In New Boolean() {False, True}
            Reset()
            OpenImage("b", 2, 4, 50, 6)
            Dim a As McImage = OpenImage("a", 4, 10, 100, 250)
            Choose(index, number, n)
            Click("ButtonItemApply")
            Assert.Equal(If(number, numberResult, imageResult).Select(Function(v) CDbl(v)), Pixels(a))
        Next
    End Sub

End Class
