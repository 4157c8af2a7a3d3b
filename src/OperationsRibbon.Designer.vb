<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OperationsRibbon
    Inherits QuavoFen.Controls.Common.Vb.McUserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OperationsRibbon))
        Me.RibbonBarOperations = New DevComponents.DotNetBar.RibbonBar
        Me.ButtonItemArithmetics = New DevComponents.DotNetBar.ButtonItem
        Me.ItemContainer1 = New DevComponents.DotNetBar.ItemContainer
        Me.ControlContainerItem1 = New DevComponents.DotNetBar.ControlContainerItem
        Me.OperationsDlg1 = New QuavoFen.Addins.Operations.OperationsDlg
        CType(Me.OperationsDlg1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonBarOperations
        '
        Me.RibbonBarOperations.AutoOverflowEnabled = True
        '
        '
        '
        Me.RibbonBarOperations.BackgroundMouseOverStyle.Class = ""
        Me.RibbonBarOperations.BackgroundStyle.Class = ""
        Me.RibbonBarOperations.ContainerControlProcessDialogKey = True
        Me.RibbonBarOperations.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItemArithmetics})
        Me.RibbonBarOperations.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        resources.ApplyResources(Me.RibbonBarOperations, "RibbonBarOperations")
        Me.RibbonBarOperations.Name = "RibbonBarOperations"
        Me.RibbonBarOperations.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        '
        '
        Me.RibbonBarOperations.TitleStyle.Class = ""
        Me.RibbonBarOperations.TitleStyleMouseOver.Class = ""
        '
        'ButtonItemArithmetics
        '
        Me.ButtonItemArithmetics.AutoExpandOnClick = True
        Me.ButtonItemArithmetics.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItemArithmetics.CanCustomize = False
        Me.ButtonItemArithmetics.Image = My.Resources.Resources.calculator_32
        Me.ButtonItemArithmetics.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItemArithmetics.KeyTips = "CM"
        Me.ButtonItemArithmetics.Name = "ButtonItemArithmetics"
        Me.ButtonItemArithmetics.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer1})
        Me.ButtonItemArithmetics.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.ButtonItemArithmetics, "ButtonItemArithmetics")
        '
        'ItemContainer1
        '
        '
        '
        '
        Me.ItemContainer1.BackgroundStyle.Class = ""
        Me.ItemContainer1.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer1.Name = "ItemContainer1"
        Me.ItemContainer1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ControlContainerItem1})
        '
        'ControlContainerItem1
        '
        Me.ControlContainerItem1.AllowItemResize = True
        Me.ControlContainerItem1.CanCustomize = False
        Me.ControlContainerItem1.Control = Me.OperationsDlg1.RibbonBarOps
        Me.ControlContainerItem1.MenuVisibility = DevComponents.DotNetBar.eMenuVisibility.VisibleAlways
        Me.ControlContainerItem1.Name = "ControlContainerItem1"
        resources.ApplyResources(Me.ControlContainerItem1, "ControlContainerItem1")
        '
        'OperationsDlg1
        '
        Me.OperationsDlg1.Application = Nothing
        Me.OperationsDlg1.LoadSaveSettings = True
        resources.ApplyResources(Me.OperationsDlg1, "OperationsDlg1")
        Me.OperationsDlg1.Name = "OperationsDlg1"
        '
        'OperationsRibbon
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.RibbonBarOperations)
        Me.Name = "OperationsRibbon"
        CType(Me.OperationsDlg1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButtonItemArithmetics As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ControlContainerItem1 As DevComponents.DotNetBar.ControlContainerItem
    Friend WithEvents OperationsDlg1 As QuavoFen.Addins.Operations.OperationsDlg
    Public WithEvents RibbonBarOperations As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents ItemContainer1 As DevComponents.DotNetBar.ItemContainer

End Class
