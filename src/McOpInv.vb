Imports QuavoFen.Addins.Operations.McOpOptions
Imports QuavoFen.IQL.Operations

''' <summary>
''' Inverse operation class. Each pixel becomes the maximum of the image type less its value.
''' </summary>
''' <remarks></remarks>
Public Class McOpInv
    Inherits McOpClass

    Public Sub New()
        MyBase.new()
        _sName = My.Resources.sOpInverse
        _sTooltip = My.Resources.sOpInverseTt
        _buttonText = "Inv"
        _numOperType = NumberOperatorType.FirstImageOnly
        _sOpStringIm = "Inv(" & sIm1 & ")"
        ' The operand does not change with the image or number choice.
        _sOpStringNum = _sOpStringIm
    End Sub


    Protected Overrides Function OnApplyOp(ByVal Image1 As IQL.Engine.McImage, _
        ByVal Options As McOpOptions) As IQL.Engine.McImage

        'to image
        With CType(Image1.Op, McOperations)
            Return .Inverse()
        End With

    End Function

End Class
