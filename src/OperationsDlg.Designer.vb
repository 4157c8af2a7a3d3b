<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OperationsDlg
    Inherits QuavoFen.Controls.Common.Vb.McUserControl

    'UserControl1 overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OperationsDlg))
        Me.RibbonBarOps = New DevComponents.DotNetBar.RibbonBar
        Me.fpDecimals = New QuavoFen.Controls.Common.Vb.McNumericUpDownForm()
        Me.ItemContainerAll = New DevComponents.DotNetBar.ItemContainer
        Me.ComboBoxItem1 = New DevComponents.DotNetBar.ComboBoxItem
        Me.ComboItem1 = New DevComponents.Editors.ComboItem
        Me.ComboItem2 = New DevComponents.Editors.ComboItem
        Me.ItemContainerOpButtons = New DevComponents.DotNetBar.ItemContainer
        Me.ItemContainer9 = New DevComponents.DotNetBar.ItemContainer
        Me.CheckBoxItemImage = New DevComponents.DotNetBar.CheckBoxItem
        Me.CheckBoxItemNumber = New DevComponents.DotNetBar.CheckBoxItem
        Me.ComboBoxItem2 = New DevComponents.DotNetBar.ComboBoxItem
        Me.ItemContainer2 = New DevComponents.DotNetBar.ItemContainer
        Me.LabelItemNumber = New DevComponents.DotNetBar.LabelItem
        Me.ControlContainerItem2 = New DevComponents.DotNetBar.ControlContainerItem
        Me.ItemContainer1 = New DevComponents.DotNetBar.ItemContainer
        Me.LabelItem3 = New DevComponents.DotNetBar.LabelItem
        Me.LabelItemOperation = New DevComponents.DotNetBar.LabelItem
        Me.ItemContainer8 = New DevComponents.DotNetBar.ItemContainer
        Me.ButtonItemApply = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItemApplyNew = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItemApplyFloat = New DevComponents.DotNetBar.ButtonItem
        Me.LabelItem1 = New DevComponents.DotNetBar.LabelItem
        Me.LabelItem2 = New DevComponents.DotNetBar.LabelItem
        Me.RibbonBarOps.SuspendLayout()
        CType(Me.fpDecimals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonBarOps
        '
        Me.RibbonBarOps.AutoOverflowEnabled = False
        Me.RibbonBarOps.AutoSize = True
        Me.RibbonBarOps.BackgroundMouseOverStyle.Class = ""
        Me.RibbonBarOps.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarOps.BackgroundStyle.Class = ""
        Me.RibbonBarOps.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarOps.ContainerControlProcessDialogKey = True
        Me.RibbonBarOps.Controls.Add(Me.fpDecimals)
        resources.ApplyResources(Me.RibbonBarOps, "RibbonBarOps")
        Me.RibbonBarOps.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainerAll})
        Me.RibbonBarOps.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarOps.Name = "RibbonBarOps"
        Me.RibbonBarOps.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonBarOps.TitleStyle.Class = ""
        Me.RibbonBarOps.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarOps.TitleStyleMouseOver.Class = ""
        Me.RibbonBarOps.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarOps.TitleVisible = False
        '
        'fpDecimals
        '
        Me.fpDecimals.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.fpDecimals.AutoSpin = True
        Me.fpDecimals.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.fpDecimals, "fpDecimals")
        Me.fpDecimals.DecimalPlaces = 2
        Me.fpDecimals.Increment = 1.0R
        Me.fpDecimals.Maximum = 1.7976931348623157E+308R
        Me.fpDecimals.Minimum = -1.7976931348623157E+308R
        Me.fpDecimals.Name = "fpDecimals"
        Me.fpDecimals.ShowSlider = False
        Me.fpDecimals.UpDownWidth = CType(14, Long)
        Me.fpDecimals.Value = 1.0R
        '
        'ItemContainerAll
        '
        Me.ItemContainerAll.BackgroundStyle.Class = ""
        Me.ItemContainerAll.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainerAll.ItemSpacing = 4
        Me.ItemContainerAll.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainerAll.Name = "ItemContainerAll"
        Me.ItemContainerAll.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ComboBoxItem1, Me.ItemContainerOpButtons, Me.ItemContainer9, Me.ComboBoxItem2, Me.ItemContainer2, Me.ItemContainer1, Me.ItemContainer8})
        '
        'ComboBoxItem1
        '
        Me.ComboBoxItem1.AlwaysShowCaption = True
        resources.ApplyResources(Me.ComboBoxItem1, "ComboBoxItem1")
        Me.ComboBoxItem1.ComboWidth = 200
        Me.ComboBoxItem1.DropDownHeight = 106
        Me.ComboBoxItem1.DropDownWidth = 200
        Me.ComboBoxItem1.ItemHeight = 28
        Me.ComboBoxItem1.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2})
        Me.ComboBoxItem1.Name = "ComboBoxItem1"
        '
        'ComboItem1
        '
        resources.ApplyResources(Me.ComboItem1, "ComboItem1")
        '
        'ComboItem2
        '
        resources.ApplyResources(Me.ComboItem2, "ComboItem2")
        '
        'ItemContainerOpButtons
        '
        Me.ItemContainerOpButtons.BackgroundStyle.Class = ""
        Me.ItemContainerOpButtons.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainerOpButtons.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainerOpButtons.Name = "ItemContainerOpButtons"
        '
        'ItemContainer9
        '
        Me.ItemContainer9.BackgroundStyle.Class = ""
        Me.ItemContainer9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer9.Name = "ItemContainer9"
        Me.ItemContainer9.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.CheckBoxItemImage, Me.CheckBoxItemNumber})
        '
        'CheckBoxItemImage
        '
        Me.CheckBoxItemImage.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.CheckBoxItemImage.Name = "CheckBoxItemImage"
        Me.CheckBoxItemImage.Stretch = True
        resources.ApplyResources(Me.CheckBoxItemImage, "CheckBoxItemImage")
        '
        'CheckBoxItemNumber
        '
        Me.CheckBoxItemNumber.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.CheckBoxItemNumber.Checked = True
        Me.CheckBoxItemNumber.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxItemNumber.Name = "CheckBoxItemNumber"
        resources.ApplyResources(Me.CheckBoxItemNumber, "CheckBoxItemNumber")
        '
        'ComboBoxItem2
        '
        Me.ComboBoxItem2.AlwaysShowCaption = True
        resources.ApplyResources(Me.ComboBoxItem2, "ComboBoxItem2")
        Me.ComboBoxItem2.ComboWidth = 200
        Me.ComboBoxItem2.DropDownHeight = 106
        Me.ComboBoxItem2.DropDownWidth = 200
        Me.ComboBoxItem2.ItemHeight = 28
        Me.ComboBoxItem2.Name = "ComboBoxItem2"
        '
        'ItemContainer2
        '
        Me.ItemContainer2.BackgroundStyle.Class = ""
        Me.ItemContainer2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer2.Name = "ItemContainer2"
        Me.ItemContainer2.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.LabelItemNumber, Me.ControlContainerItem2})
        '
        'LabelItemNumber
        '
        Me.LabelItemNumber.Name = "LabelItemNumber"
        Me.LabelItemNumber.PaddingLeft = 5
        resources.ApplyResources(Me.LabelItemNumber, "LabelItemNumber")
        '
        'ControlContainerItem2
        '
        Me.ControlContainerItem2.AllowItemResize = True
        Me.ControlContainerItem2.Control = Me.fpDecimals
        Me.ControlContainerItem2.MenuVisibility = DevComponents.DotNetBar.eMenuVisibility.VisibleAlways
        Me.ControlContainerItem2.Name = "ControlContainerItem2"
        resources.ApplyResources(Me.ControlContainerItem2, "ControlContainerItem2")
        '
        'ItemContainer1
        '
        Me.ItemContainer1.BackgroundStyle.Class = ""
        Me.ItemContainer1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer1.Name = "ItemContainer1"
        Me.ItemContainer1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.LabelItem3, Me.LabelItemOperation})
        '
        'LabelItem3
        '
        Me.LabelItem3.Name = "LabelItem3"
        Me.LabelItem3.Width = 8
        '
        'LabelItemOperation
        '
        Me.LabelItemOperation.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelItemOperation.ForeColor = System.Drawing.Color.Black
        Me.LabelItemOperation.Name = "LabelItemOperation"
        resources.ApplyResources(Me.LabelItemOperation, "LabelItemOperation")
        Me.LabelItemOperation.Width = 230
        '
        'ItemContainer8
        '
        Me.ItemContainer8.BackgroundStyle.Class = ""
        Me.ItemContainer8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer8.HorizontalItemAlignment = DevComponents.DotNetBar.eHorizontalItemsAlignment.Right
        Me.ItemContainer8.Name = "ItemContainer8"
        Me.ItemContainer8.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItemApply, Me.ButtonItemApplyNew, Me.ButtonItemApplyFloat})
        '
        'ButtonItemApply
        '
        Me.ButtonItemApply.BeginGroup = True
        Me.ButtonItemApply.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItemApply.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.ButtonItemApply.Image = CType(resources.GetObject("ButtonItemApply.Image"), System.Drawing.Image)
        Me.ButtonItemApply.ImageFixedSize = New System.Drawing.Size(16, 16)
        Me.ButtonItemApply.Name = "ButtonItemApply"
        resources.ApplyResources(Me.ButtonItemApply, "ButtonItemApply")
        '
        'ButtonItemApplyNew
        '
        Me.ButtonItemApplyNew.BeginGroup = True
        Me.ButtonItemApplyNew.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItemApplyNew.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.ButtonItemApplyNew.Image = CType(resources.GetObject("ButtonItemApplyNew.Image"), System.Drawing.Image)
        Me.ButtonItemApplyNew.ImageFixedSize = New System.Drawing.Size(16, 16)
        Me.ButtonItemApplyNew.Name = "ButtonItemApplyNew"
        resources.ApplyResources(Me.ButtonItemApplyNew, "ButtonItemApplyNew")
        '
        'ButtonItemApplyFloat
        '
        Me.ButtonItemApplyFloat.BeginGroup = True
        Me.ButtonItemApplyFloat.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItemApplyFloat.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.ButtonItemApplyFloat.Image = CType(resources.GetObject("ButtonItemApplyFloat.Image"), System.Drawing.Image)
        Me.ButtonItemApplyFloat.ImageFixedSize = New System.Drawing.Size(16, 16)
        Me.ButtonItemApplyFloat.Name = "ButtonItemApplyFloat"
        resources.ApplyResources(Me.ButtonItemApplyFloat, "ButtonItemApplyFloat")
        '
        'LabelItem1
        '
        Me.LabelItem1.Name = "LabelItem1"
        '
        'LabelItem2
        '
        Me.LabelItem2.Name = "LabelItem2"
        '
        'OperationsDlg
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.RibbonBarOps)
        Me.Name = "OperationsDlg"
        Me.RibbonBarOps.ResumeLayout(False)
        CType(Me.fpDecimals, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RibbonBarOps As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents ComboBoxItem1 As DevComponents.DotNetBar.ComboBoxItem
    Friend WithEvents ComboBoxItem2 As DevComponents.DotNetBar.ComboBoxItem
    Friend WithEvents ItemContainerOpButtons As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainerAll As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents LabelItemNumber As DevComponents.DotNetBar.LabelItem
    Friend WithEvents ItemContainer9 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainer8 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ButtonItemApply As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemApplyNew As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemApplyFloat As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents CheckBoxItemImage As DevComponents.DotNetBar.CheckBoxItem
    Friend WithEvents CheckBoxItemNumber As DevComponents.DotNetBar.CheckBoxItem
    Friend WithEvents LabelItemOperation As DevComponents.DotNetBar.LabelItem
    Public WithEvents fpDecimals As QuavoFen.Controls.Common.Vb.McNumericUpDownForm
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents ItemContainer2 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ControlContainerItem2 As DevComponents.DotNetBar.ControlContainerItem
    Friend WithEvents LabelItem1 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents LabelItem2 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents ItemContainer1 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents LabelItem3 As DevComponents.DotNetBar.LabelItem

End Class
