Imports QuavoFen.IQL.Application.Interop
Imports QuavoFen.IQL.Application
Imports QuavoFen.IQL.Operations
Imports QuavoFen.IQL.Engine
Imports QuavoFen.Controls.Common.Vb

Public Class OperationsRibbon
    Inherits McUserControl

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Must follow InitializeComponent, because the controls given tooltips do not exist before
        ' it.
        MySuperTooltip.AddSuperTooltipToTree(Me, True, My.Resources.Resources.sModule)

        ' Add any initialization after the InitializeComponent() call.
        OperationsDlg1.SetParentPopup(Me.ButtonItemArithmetics)

    End Sub

    Private Sub ButtonItemArithmetics_PopupShowing(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonItemArithmetics.PopupShowing
        ' Refresh before the popup is shown, so the hosted operations panel is updated every time
        ' it opens.
        Me.OperationsDlg1.UpdateControls()
    End Sub

End Class
