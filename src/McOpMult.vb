Imports QuavoFen.Addins.Operations.McOpOptions
Imports QuavoFen.IQL.Operations

''' <summary>
''' Multiply operation class. Multiplies the first image by the second and by the scaling factor,
'''  or by a number.
''' </summary>
''' <remarks></remarks>
Public Class McOpMult
    Inherits McOpClass

    Public Sub New()
        MyBase.new()
        _sName = My.Resources.sMultiply
        _sTooltip = My.Resources.sMultiplyDescr
        _buttonText = "*"
        _numOperType = NumberOperatorType.Scale
        _sOpStringIm = sIm1 & " * " & sIm2 & " * Scale"
        _sOpStringNum = sIm1 & " * " & sNumber
    End Sub


    Protected Overrides Function OnApplyOp(ByVal Image1 As IQL.Engine.McImage, _
        ByVal Options As McOpOptions) As IQL.Engine.McImage

        'to image or constant
        With CType(Image1.Op, McOperations)
            If Options.ImageElseNumber Then
                Return .Multiply(Options.Image2, Options.ScaleValue)
            Else
                Return .Multiply(Options.Value)
            End If
        End With

    End Function

End Class
