' The host's part of the start, and no more: it opens each image file named on the command line
' as a host window, then shows a main form holding the add-in's OperationsRibbon, as the host
' application places it in its ribbon.
Module Program

    <STAThread()> _
    Sub Main(ByVal args As String())
        For Each path As String In args
            QuavoFen.IQL.Engine.McImage.FromBitmap(New Bitmap(path), IO.Path.GetFileName(path)).Visible = True
        Next
        Dim host As New Form
        host.Text = "Host"
        host.Controls.Add(New QuavoFen.Addins.Operations.OperationsRibbon)
        System.Windows.Forms.Application.Run(host)
    End Sub

End Module
