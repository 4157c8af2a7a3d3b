Imports QuavoFen.Addins.Operations.McOpOptions
Imports QuavoFen.IQL.Operations

''' <summary>
''' Logarithm operation class. Each pixel becomes the natural logarithm of its value.
''' </summary>
''' <remarks></remarks>
Public Class McOpLog
    Inherits McOpClass

    Public Sub New()
        MyBase.new()
        _sName = My.Resources.sOpLogarithm
        _sTooltip = My.Resources.sOpLogarithmTt
        _buttonText = "Log"
        _numOperType = NumberOperatorType.FirstImageOnly
        _sOpStringIm = "Log(" & sIm1 & ")"
        ' The operand does not change with the image or number choice.
        _sOpStringNum = _sOpStringIm
    End Sub


    Protected Overrides Function OnApplyOp(ByVal Image1 As IQL.Engine.McImage, _
        ByVal Options As McOpOptions) As IQL.Engine.McImage

        'to image
        With CType(Image1.Op, McOperations)
            Return .Log()
        End With

    End Function

End Class
