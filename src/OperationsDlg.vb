' A user control for picking one of a fixed list of image operations, two source images from the
' open windows and a number, then applying the operation to the first image in place, to a
' duplicate of it, or to a float gray conversion of it. mOptions holds the operation parameters
' and actIndex selects the entry in ops, and both are saved in the global application settings.
' Each time the control becomes visible, UpdateControls runs InitControls once, refills the image
' combos and copies mOptions into the controls. Each apply handler first calls ReadControls to
' move the second image and the number into mOptions, then calls ApplyOp, then ClosePopupDlg
' collapses the popup given to SetParentPopup.
Imports DevComponents.DotNetBar
Imports QuavoFen.IQL.Application
Imports QuavoFen.IQL.Engine
Imports QuavoFen.Controls.Common.Vb

Public Class OperationsDlg
    Inherits Controls.Common.Vb.McUserControl

    ''' <summary>
    ''' Set at the end of InitControls so that UpdateControls loads settings and builds the buttons
    ''' only once.
    ''' </summary>
    Private bInitialized As Boolean = False
    Private mOptions As McOpOptions
    ''' <summary>
    ''' The popup item collapsed by ClosePopupDlg after every apply, so SetParentPopup has to be
    ''' called before any apply button is clicked.
    ''' </summary>
    Private parButton As BaseItem
    ''' <summary>
    ''' Stays Nothing until InitControls builds the list, and ActiveOperation returns Nothing while
    ''' it is.
    ''' </summary>
    Private ops As ArrayList = Nothing

    ''' <summary>
    ''' Position in ops, also stored in the Tag of the checked button and saved as OperationsIndex.
    ''' </summary>
    Private actIndex As Integer

    Private actOpButton As ButtonItem
    ''' <summary>
    ''' Starts True so checkbox clicks during construction are ignored, and SetOpControls and
    ''' ReadNumber raise it while they change controls themselves.
    ''' </summary>
    Private m_IgnoreUpdate As Boolean = True
    ''' <summary>
    ''' Declared WithEvents so BeforeTooltipDisplay can refresh the combo tooltips.
    ''' </summary>
    Private WithEvents mSuperTooltip As DevComponents.DotNetBar.SuperTooltip

    Private ReadOnly Property McWindows() As McWindows
        Get
            Return CType(m_mcWindows, McWindows)
        End Get
    End Property

    Public Sub SetParentPopup(ByVal par As BaseItem)
        parButton = par
    End Sub


    Private ReadOnly Property ActiveOperation() As McOpClass
        Get
            ' An index outside the list shows a message and yields Nothing.
            If ops IsNot Nothing AndAlso actIndex >= 0 AndAlso actIndex < ops.Count Then
                Return CType(ops(actIndex), McOpClass)
            End If
            MsgBox("Wrong operation index")
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Refreshing on every show keeps the combos in step with the windows that are open at that
    ''' moment.
    ''' </summary>
    Private Sub OperationsRibbon_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then UpdateControls()
    End Sub

    ''' <summary>
    ''' Items are added in WindowsActivationStack order, and ReadControls and SetupTooltipForWin
    ''' turn SelectedIndex back into a window by that position, so the stack must not change between
    ''' filling and reading.
    ''' </summary>
    Public Sub FillImageCombo(ByVal cb As DevComponents.DotNetBar.ComboBoxItem)
        cb.Items.Clear()
        For Each win As McWindow In Common.WindowsActivationStack()
            Dim CItem As New DevComponents.Editors.ComboItem
            CItem.Text = win.Caption
            CItem.Image = Common.GetWindowThumbnail(win, -1, True)
            CItem.TextLineAlignment = StringAlignment.Center
            MySuperTooltip.AddSuperTooltip(CItem, win.Caption, Nothing, win.Caption, "")
            AddTooltipInfo(mSuperTooltip.GetSuperTooltip(CItem), win)
            cb.Items.Add(CItem)
        Next
        cb.ItemHeight = 26
    End Sub

    ''' <summary>
    ''' Shrinks both combos by the overflow plus an 8 pixel margin and never widens them. For
    ''' example, a combo item 300 wide in a ribbon 280 wide gives w = 28, so ComboWidth drops by 28,
    ''' while w of 0 or less leaves everything unchanged.
    ''' </summary>
    Private Sub AdjustSize()
        Dim sz As Size = ComboBoxItem1.Size
        Dim w As Integer = sz.Width - RibbonBarOps.Size.Width + 8
        If w > 0 Then
            ComboBoxItem1.ComboWidth = ComboBoxItem1.ComboWidth - w
            ComboBoxItem2.ComboWidth = ComboBoxItem1.ComboWidth
            RibbonBarOps.RecalcLayout()
        End If
    End Sub

    Private Sub RibbonBarOps_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RibbonBarOps.VisibleChanged
        If RibbonBarOps.Visible Then
            AdjustSize()
        End If
    End Sub

    ''' <summary>
    ''' The first combo selects the first window and the second selects the next one. With a single
    ''' window Math.Min(1, 0) gives 0, so both combos point at the same image.
    ''' </summary>
    Public Sub FillImageCommbos()
        FillImageCombo(ComboBoxItem1)
        If ComboBoxItem1.Items.Count > 0 Then
            ComboBoxItem1.SelectedIndex = 0
        End If

        FillImageCombo(ComboBoxItem2)
        If ComboBoxItem2.Items.Count > 0 Then
            ComboBoxItem2.SelectedIndex = Math.Min(1, ComboBoxItem2.Items.Count - 1)
        End If
        AdjustSize()
    End Sub

    Public ReadOnly Property MySettings() As McSettings
        Get
            Return CType(McApplication.ThisApplication.Settings("Application", "Global"), McSettings)
        End Get
    End Property

    ''' <summary>
    ''' Defaults when nothing is saved are image mode, offset 0, scale 1 and value 0.
    ''' </summary>
    Public Sub InitControls()
        mOptions = New McOpOptions
        actIndex = MySettings.Get("OperationsIndex", 0)
        mOptions.ImageElseNumber = MySettings.Get("OperationsImageElseNumber", True)
        mOptions.OffsetValue = MySettings.Get("OperationsOffsetValue", 0)
        mOptions.ScaleValue = MySettings.Get("OperationsScaleValue", 1)
        mOptions.Value = MySettings.Get("OperationsValue", 0)

        ' ops must exist before actIndex is range checked, and actIndex must be final before the
        ' buttons are built, because AddOperationsButtons checks the button that matches it.
        CreateOperationsList()
        ' A saved index outside the list, for example from a longer list, falls back to the first
        ' operation.
        If actIndex < 0 OrElse actIndex >= ops.Count Then actIndex = 0
        AddOperationsButtons(ops)

        bInitialized = True
    End Sub

    ''' <summary>
    ''' The fixed-width div keeps the label the same width whatever caption it shows.
    ''' </summary>
    Private Sub SetNumberCaption(ByVal str As String)
        LabelItemNumber.Text = "<div width=""100"">" & str & "</div>"
    End Sub

    Private Sub SetOpControls(Optional ByVal UpdateNumber As Boolean = True)
        m_IgnoreUpdate = True
        CheckBoxItemImage.Checked = mOptions.ImageElseNumber
        CheckBoxItemNumber.Checked = Not mOptions.ImageElseNumber

        LabelItemOperation.Text = ActiveOperation(mOptions)

        EnableControls()

        ' The spinner shows the stored value that matches the operation's number role, so
        ' switching operations shows that role's own last value.
        Select Case ActiveOperation.NumOperType
            Case McOpOptions.NumberOperatorType.NumberOnly, McOpOptions.NumberOperatorType.PositiveInteger, McOpOptions.NumberOperatorType.None
                SetNumberCaption(My.Resources.sNumber)
                fpDecimals.Value = mOptions.Value
            Case McOpOptions.NumberOperatorType.Offset
                SetNumberCaption(My.Resources.sAddToResult)
                fpDecimals.Value = mOptions.OffsetValue
            Case McOpOptions.NumberOperatorType.Scale
                SetNumberCaption(My.Resources.sScalingFactor)
                fpDecimals.Value = mOptions.ScaleValue
            Case McOpOptions.NumberOperatorType.Number
                LabelItemNumber.Text = My.Resources.sNumber
                fpDecimals.Value = mOptions.Value
        End Select
        ' In number mode the spinner holds Value, where ReadNumber stores it.
        If Not mOptions.ImageElseNumber Then fpDecimals.Value = mOptions.Value
        m_IgnoreUpdate = False
    End Sub

    ''' <summary>
    ''' The apply buttons need at least one image window. The second image combo is enabled only in
    ''' image mode for operations that take a second image, and the mode checkboxes are enabled only
    ''' where both modes make sense.
    ''' </summary>
    Private Sub EnableControls()
        ButtonItemApply.Enabled = (ComboBoxItem1.Items.Count > 0)
        ButtonItemApplyNew.Enabled = ButtonItemApply.Enabled
        ButtonItemApplyFloat.Enabled = ButtonItemApply.Enabled AndAlso ActiveOperation.IsFloatSupported
        ComboBoxItem2.Enabled = mOptions.ImageElseNumber _
                    AndAlso ActiveOperation.NumOperType <> McOpOptions.NumberOperatorType.FirstImageOnly _
                    AndAlso ActiveOperation.NumOperType <> McOpOptions.NumberOperatorType.NumberOnly
        CheckBoxItemImage.Enabled = ActiveOperation.NumOperType <> McOpOptions.NumberOperatorType.NumberOnly _
                    AndAlso ActiveOperation.NumOperType <> McOpOptions.NumberOperatorType.FirstImageOnly

        CheckBoxItemNumber.Enabled = CheckBoxItemImage.Enabled

        ' The spinner is off when the second operand is an image for None or PositiveInteger
        ' types, and always off for FirstImageOnly.
        If ((ActiveOperation.NumOperType = McOpOptions.NumberOperatorType.None _
                        OrElse ActiveOperation.NumOperType = McOpOptions.NumberOperatorType.PositiveInteger) _
                        AndAlso mOptions.ImageElseNumber) _
           OrElse ActiveOperation.NumOperType = McOpOptions.NumberOperatorType.FirstImageOnly Then
            fpDecimals.Enabled = False
        Else
            ' PositiveInteger restricts the spinner to whole numbers from 0 to Integer.MaxValue,
            ' and every other type allows the full double range with two decimals.
            If ActiveOperation.NumOperType = McOpOptions.NumberOperatorType.PositiveInteger Then
                fpDecimals.Minimum = 0
                fpDecimals.Maximum = Integer.MaxValue
                fpDecimals.DecimalPlaces = 0
            Else
                fpDecimals.Minimum = Double.MinValue
                fpDecimals.Maximum = Double.MaxValue
                fpDecimals.DecimalPlaces = 2
            End If
            fpDecimals.Enabled = True
        End If
        LabelItemNumber.Enabled = fpDecimals.Enabled

    End Sub

    ''' <summary>
    ''' The order matters: InitControls must create mOptions and ops before SetOpControls reads
    ''' them, and the combos must be filled before EnableControls counts their items.
    ''' </summary>
    Public Sub UpdateControls()
        If Not bInitialized Then InitControls()
        FillImageCommbos()
        SetOpControls()
    End Sub

    ''' <summary>
    ''' List order defines the indices saved as OperationsIndex and stored in button Tags, so
    ''' inserting or reordering entries shifts a saved selection to a different operation.
    ''' </summary>
    Private Function CreateOperationsList() As ArrayList
        ops = New ArrayList()
        ops.Add(New McOpAdd)
        ops.Add(New McOpSubtract)
        ops.Add(New McOpMult)
        ops.Add(New McOpDiv)
        ops.Add(New McOpDiff)
        ops.Add(New McOpMin)
        ops.Add(New McOpMax)
        ops.Add(New McOpSet)
        ops.Add(New McOpAvg)
        ops.Add(New McOpInv)
        ops.Add(New McOpLog)
        ops.Add(New McOpExp)
        ops.Add(New McOpSqrt)
        ops.Add(New McOpSqared)
        ops.Add(New McOpPow)

        ops.Add(New McOpAND)
        ops.Add(New McOpOr)
        ops.Add(New McOpNand)
        ops.Add(New McOpXOR)
        ops.Add(New McOpNOR)
        ops.Add(New McOpNOT)

        Return ops
    End Function

    ''' <summary>
    ''' Rebuilds the button grid from scratch.
    ''' </summary>
    Private Sub AddOperationsButtons(ByVal ops As ArrayList)
        Me.SuspendLayout()
        Dim iInd As Integer = 0
        ' dispose some items
        Dim remlist As New ArrayList
        For Each it As BaseItem In ItemContainerOpButtons.SubItems
            remlist.Add(it)
        Next
        For Each it As BaseItem In remlist
            ItemContainerOpButtons.SubItems.Remove(it)
        Next
        remlist.Clear()

        ' Adding the Items
        Dim itemContainer As ItemContainer = Nothing
        For Each op As McOpClass In ops
            ' A new horizontal row starts every 7 buttons, so indices 0, 7 and 14 begin rows and
            ' the 21 operations fill three rows.
            If (iInd Mod 7) = 0 Then
                itemContainer = New ItemContainer
                itemContainer.Orientation = eOrientation.Horizontal
                itemContainer.ItemSpacing = 2
                ItemContainerOpButtons.SubItems.Add(itemContainer)
            End If
            Dim cmd As New ButtonItem
            cmd.Name = "OpButton" & iInd.ToString
            cmd.FontBold = True
            cmd.Text = "<div align=""center"" width=""24"" padding=""0,0,0,4"" >" & _
                       "<font  size=""+1"">" & op.ButtonText & "</font></div>"
            cmd.FixedSize = New Size(34, 24)
            cmd.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
            MySuperTooltip.AddSuperTooltip(cmd, op.Name, Nothing, op.Tooltip, My.Resources.sModule)
            ' OpButton_Click reads the Tag back to set actIndex.
            cmd.Tag = iInd
            AddHandler cmd.Click, AddressOf OpButton_Click

            ' actOpButton has to be set here, because OpButton_Click unchecks it without checking
            ' for Nothing.
            If iInd = actIndex Then
                actOpButton = cmd
                actOpButton.Checked = True
            End If

            itemContainer.SubItems.Add(cmd)
            iInd += 1
        Next
        ItemContainerOpButtons.RecalcSize()
        Me.ResumeLayout(True)
    End Sub

    ''' <summary>
    ''' Moves the check mark to the clicked button, saves the new index at once and refreshes the
    ''' controls for the new operation.
    ''' </summary>
    Private Sub OpButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim cmd As ButtonItem = CType(sender, ButtonItem)
        If cmd Is Nothing Then Return
        actOpButton.Checked = False
        actOpButton = cmd
        actOpButton.Checked = True
        actIndex = CType(actOpButton.Tag, Integer)
        McApplication.ThisApplication.Settings("Application", "Global").Set("OperationsIndex", actIndex)
        SetOpControls()
    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' A failure while setting up tooltips is swallowed so that the control still constructs.
        Try
            mSuperTooltip = MySuperTooltip.SuperTooltip
            MySuperTooltip.AddSuperTooltipToTree(Me, True, My.Resources.sModule)
            mSuperTooltip.CheckTooltipPosition = False
            mSuperTooltip.PositionBelowControl = False
        Catch ex As Exception
        End Try
        m_IgnoreUpdate = False
    End Sub

    ''' <summary>
    ''' Validate commits any typed text into fpDecimals.Value before it is read. In image mode the
    ''' number goes to the field that matches the operation type, and FirstImageOnly stores nothing.
    ''' In number mode it always goes to Value, which matches what SetOpControls displays. All four
    ''' options are then saved.
    ''' </summary>
    Private Sub ReadNumber()
        m_IgnoreUpdate = True
        Me.fpDecimals.Validate()
        m_IgnoreUpdate = False
        If mOptions.ImageElseNumber Then
            Select Case ActiveOperation.NumOperType
                Case McOpOptions.NumberOperatorType.NumberOnly, McOpOptions.NumberOperatorType.PositiveInteger, McOpOptions.NumberOperatorType.None
                    mOptions.Value = fpDecimals.Value
                Case McOpOptions.NumberOperatorType.Offset
                    mOptions.OffsetValue = fpDecimals.Value
                Case McOpOptions.NumberOperatorType.Scale
                    mOptions.ScaleValue = fpDecimals.Value
                Case McOpOptions.NumberOperatorType.Number
                    mOptions.Value = fpDecimals.Value
                Case McOpOptions.NumberOperatorType.FirstImageOnly
            End Select
        Else
            mOptions.Value = fpDecimals.Value
        End If
        ' Save values to the settings
        MySettings.Set("OperationsOffsetValue", mOptions.OffsetValue)
        MySettings.Set("OperationsScaleValue", mOptions.ScaleValue)
        MySettings.Set("OperationsValue", mOptions.Value)
        MySettings.Set("OperationsImageElseNumber", mOptions.ImageElseNumber)
    End Sub

    ''' <summary>
    ''' Together the two checkboxes work as a radio pair that sets ImageElseNumber.
    ''' </summary>
    Private Sub CheckBoxItemImage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxItemImage.Click
        If m_IgnoreUpdate Then Return
        mOptions.ImageElseNumber = True
        SetOpControls()
    End Sub
    Private Sub CheckBoxItemNumber_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxItemNumber.Click
        If m_IgnoreUpdate Then Return
        mOptions.ImageElseNumber = False
        SetOpControls()
    End Sub

    ''' <summary>
    ''' For example, ("Size ", "640 x 480") gives "&lt;b&gt;Size &lt;/b&gt;: 640 x 480&lt;br/&gt;"
    ''' followed by CR LF.
    ''' </summary>
    Public Function FormatTooltipLine(ByVal Name As String, ByVal Data As String) As String
        Return "<b>" + Name + "</b>: " + Data + "<br/>" + vbCrLf
    End Function

    ''' <summary>
    ''' For example, 8 bits per channel with 3 channels gives "(24bpp)".
    ''' </summary>
    Public Function GetImageTypeString(ByVal img As McImage) As String
        Return String.Format("{0} ({1}bpp)", img.Type.NameOfTypeOrChannel(-1), _
                             CStr(img.BitsPerChannel * img.NumberOfChannels))
    End Function

    ''' <summary>
    ''' A window with no image leaves the tooltip unchanged. Otherwise the size and type lines go in
    ''' the footer and the body text is cleared.
    ''' </summary>
    Public Sub AddTooltipInfo(ByVal si As DevComponents.DotNetBar.SuperTooltipInfo, ByVal win As McWindow)
        Dim img As McImage = Common.GetImageFromWindow(win)
        If (img Is Nothing) Then Return
        si.HeaderText = win.Caption
        si.BodyImage = Common.GetWindowThumbnail(win, -1, False)
        Dim str As String
        str = Me.FormatTooltipLine("Size ", img.Width.ToString + " x " + img.Height.ToString)
        str = str + Me.FormatTooltipLine("Type ", GetImageTypeString(img))
        si.BodyText = ""
        si.FooterText = str
    End Sub

    ''' <summary>
    ''' A SelectedIndex of -1, meaning nothing is selected, leaves the tooltip unchanged.
    ''' </summary>
    Public Sub SetupTooltipForWin(ByVal cb As ComboBoxItem)
        Dim ind As Integer = cb.SelectedIndex
        If ind < 0 Then Return
        Dim win As McWindow = CType(Common.WindowsActivationStack.Item(ind), McWindow)
        Dim si As DevComponents.DotNetBar.SuperTooltipInfo = mSuperTooltip.GetSuperTooltip(cb)
        AddTooltipInfo(si, win)
    End Sub

    ''' <summary>
    ''' The combo tooltips are rebuilt for the current selection just before they are shown, and
    ''' errors are swallowed so a tooltip problem does not interrupt the user.
    ''' </summary>
    Private Sub mSuperTooltip_BeforeTooltipDisplay(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.SuperTooltipEventArgs) Handles mSuperTooltip.BeforeTooltipDisplay
        Try
            If e.Source Is ComboBoxItem1 Then
                SetupTooltipForWin(ComboBoxItem1)
            ElseIf e.Source Is ComboBoxItem2 Then
                SetupTooltipForWin(ComboBoxItem2)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Image2 is set from the second combo even in number mode, then the number is read, and the
    ''' first combo's image is returned as the target.
    ''' </summary>
    Private Function ReadControls() As McImage
        Dim win As McWindow = CType(Common.WindowsActivationStack.Item(ComboBoxItem2.SelectedIndex), McWindow)
        mOptions.Image2 = Common.GetImageFromWindow(win)
        Me.ReadNumber()
        win = CType(Common.WindowsActivationStack.Item(ComboBoxItem1.SelectedIndex), McWindow)
        Return Common.GetImageFromWindow(win)
    End Function

    ''' <summary>
    ''' Clearing Image2 stops mOptions from holding on to the second image after the popup closes.
    ''' </summary>
    Private Sub ClosePopupDlg()
        ' Remove image2 form operations settings
        mOptions.Image2 = Nothing
        BaseItem.CollapseAll(parButton)
    End Sub

    ''' <summary>
    ''' An undo snapshot named after the operation is pushed before the image is changed in place.
    ''' An error is shown in a message box, and the popup closes either way.
    ''' </summary>
    Private Sub ButtonItemApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonItemApply.Click
        Dim img As McImage = ReadControls()
        img.UndoStack.Push(img, 0, , , ActiveOperation.Name)
        Try
            ActiveOperation.ApplyOp(img, mOptions)
        Catch ex As Exception
            MessageBoxEx.Show(ex.Message, "Apply operation error", _
          MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ClosePopupDlg()
    End Sub

    ''' <summary>
    ''' The operation runs on a duplicate, so the source image is not changed, and the image that
    ''' ApplyOp returns is made visible.
    ''' </summary>
    Private Sub ButtonItemApplyNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonItemApplyNew.Click
        Dim img As McImage = ReadControls.Duplicate
        Try
            Dim res As McImage = ActiveOperation.ApplyOp(img, mOptions)
            res.Visible = True
        Catch ex As Exception
            MessageBoxEx.Show(ex.Message, "New operation error", _
          MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ClosePopupDlg()
    End Sub

    ''' <summary>
    ''' The first image is converted to float gray before the operation, which is why this button is
    ''' enabled only for operations that report IsFloatSupported.
    ''' </summary>
    Private Sub ButtonItemApplyFloat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonItemApplyFloat.Click
        Dim img As McImage = ReadControls.Convert(mcImageQuickTypes.mcImgQTFloatGray)
        Try
            Dim res As McImage = ActiveOperation.ApplyOp(img, mOptions)
            res.Visible = True
        Catch ex As Exception
            MessageBoxEx.Show(ex.Message, "Floating operation error", _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ClosePopupDlg()
    End Sub

End Class
