Imports QuavoFen.Addins.Operations.McOpOptions
Imports QuavoFen.IQL.Operations

''' <summary>
''' Divide operation class. Divides the first image by the second and multiplies by the scaling
'''  factor, or divides it by a number.
''' </summary>
''' <remarks></remarks>
Public Class McOpDiv
    Inherits McOpClass

    Public Sub New()
        MyBase.new()
        _sName = My.Resources.sOpDivide
        _sTooltip = My.Resources.sOpDivideTooltip
        _buttonText = "/"
        _numOperType = NumberOperatorType.Scale
        _sOpStringIm = sIm1 & " / " & sIm2 & " * Scale"
        _sOpStringNum = sIm1 & " / " & sNumber
    End Sub


    Protected Overrides Function OnApplyOp(ByVal Image1 As IQL.Engine.McImage, _
        ByVal Options As McOpOptions) As IQL.Engine.McImage

        'to image or constant
        With CType(Image1.Op, McOperations)
            If Options.ImageElseNumber Then
                Return .Divide(Options.Image2, Options.ScaleValue)
            Else
                Return .Divide(Options.Value)
            End If
        End With

    End Function

End Class
