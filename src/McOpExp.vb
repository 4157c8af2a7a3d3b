Imports QuavoFen.Addins.Operations.McOpOptions
Imports QuavoFen.IQL.Operations

''' <summary>
''' Exponent operation class. Raises each pixel of the first image to the power of the number.
''' </summary>
''' <remarks></remarks>
Public Class McOpExp
    Inherits McOpClass

    Public Sub New()
        MyBase.new()
        _sName = My.Resources.sOpExponent
        _sTooltip = My.Resources.sOpExponentTt
        _buttonText = "^n"
        _numOperType = NumberOperatorType.NumberOnly
        _sOpStringIm = sIm1 & " ^ " & sNumber
        ' The operand does not change with the image or number choice.
        _sOpStringNum = _sOpStringIm
    End Sub


    Protected Overrides Function OnApplyOp(ByVal Image1 As IQL.Engine.McImage, _
        ByVal Options As McOpOptions) As IQL.Engine.McImage

        'to constant
        With CType(Image1.Op, McOperations)
            Return .Exponent(Options.Value)
        End With

    End Function

End Class
