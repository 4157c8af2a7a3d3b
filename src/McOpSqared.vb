Imports QuavoFen.Addins.Operations.McOpOptions
Imports QuavoFen.IQL.Operations

''' <summary>
''' Square operation class. Each pixel becomes the square of its value.
''' </summary>
''' <remarks></remarks>
Public Class McOpSqared
    Inherits McOpClass

    Public Sub New()
        MyBase.new()
        _sName = My.Resources.sOpSquare
        _sTooltip = My.Resources.sOpSquareTt
        _buttonText = "^2"
        _numOperType = NumberOperatorType.FirstImageOnly
        _sOpStringIm = sIm1 & " ^ 2"
        ' The operand does not change with the image or number choice.
        _sOpStringNum = _sOpStringIm
    End Sub


    Protected Overrides Function OnApplyOp(ByVal Image1 As IQL.Engine.McImage, _
        ByVal Options As McOpOptions) As IQL.Engine.McImage

        'to image
        With CType(Image1.Op, McOperations)
            Return .Square()
        End With

    End Function

End Class
