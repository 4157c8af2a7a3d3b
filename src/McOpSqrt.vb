Imports QuavoFen.Addins.Operations.McOpOptions
Imports QuavoFen.IQL.Operations

''' <summary>
''' Square root operation class. Each pixel becomes the square root of its value.
''' </summary>
''' <remarks></remarks>
Public Class McOpSqrt
    Inherits McOpClass

    Public Sub New()
        MyBase.new()
        _sName = My.Resources.sOpSquareRoot
        _sTooltip = My.Resources.sOpSquareRootTt
        _buttonText = "Sqrt"
        _numOperType = NumberOperatorType.FirstImageOnly
        _sOpStringIm = "Sqrt(" & sIm1 & ")"
        ' The operand does not change with the image or number choice.
        _sOpStringNum = _sOpStringIm
    End Sub


    Protected Overrides Function OnApplyOp(ByVal Image1 As IQL.Engine.McImage, _
        ByVal Options As McOpOptions) As IQL.Engine.McImage

        'to image
        With CType(Image1.Op, McOperations)
            Return .Sqrt()
        End With

    End Function

End Class
