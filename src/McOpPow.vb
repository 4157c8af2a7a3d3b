Imports QuavoFen.Addins.Operations.McOpOptions
Imports QuavoFen.IQL.Operations

''' <summary>
''' Power operation class. Raises each pixel of the first image to the power of the second image
'''  or a number.
''' </summary>
''' <remarks></remarks>
Public Class McOpPow
    Inherits McOpClass

    Public Sub New()
        MyBase.new()
        _sName = My.Resources.sOpPower
        _sTooltip = My.Resources.sOpPowerTt
        _buttonText = "^"
        _numOperType = NumberOperatorType.None
        _sOpStringIm = sIm1 & " ^ " & sIm2
        _sOpStringNum = sIm1 & " ^ " & sNumber
    End Sub


    Protected Overrides Function OnApplyOp(ByVal Image1 As IQL.Engine.McImage, _
        ByVal Options As McOpOptions) As IQL.Engine.McImage

        'to image or constant
        With CType(Image1.Op, McOperations)
            If Options.ImageElseNumber Then
                Return .Power(Options.Image2)
            Else
                Return .Power(Options.Value)
            End If
        End With

    End Function

End Class
