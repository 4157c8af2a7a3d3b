Imports QuavoFen.Addins.Operations.McOpOptions
Imports QuavoFen.IQL.Operations

''' <summary>
''' Set operation class. Sets every pixel of the first image to the number.
''' </summary>
''' <remarks></remarks>
Public Class McOpSet
    Inherits McOpClass

    Public Sub New()
        MyBase.new()
        _sName = My.Resources.sOpSet
        _sTooltip = My.Resources.sOpSetTt
        _buttonText = "="
        _numOperType = NumberOperatorType.NumberOnly
        _sOpStringIm = sIm1 & " = " & sNumber
        ' The operand does not change with the image or number choice.
        _sOpStringNum = _sOpStringIm
    End Sub


    Protected Overrides Function OnApplyOp(ByVal Image1 As IQL.Engine.McImage, _
        ByVal Options As McOpOptions) As IQL.Engine.McImage

        'to constant
        With CType(Image1.Op, McOperations)
            Return .Set(Options.Value)
        End With

    End Function

End Class
