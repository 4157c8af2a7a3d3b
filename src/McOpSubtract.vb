Imports QuavoFen.Addins.Operations.McOpOptions
Imports QuavoFen.IQL.Operations

''' <summary>
''' Subtract operation class. Subtracts the second image from the first and adds the offset, or
'''  subtracts a number from the first image.
''' </summary>
''' <remarks></remarks>
Public Class McOpSubtract
    Inherits McOpClass

    Public Sub New()
        MyBase.new()
        _sName = My.Resources.sOpSubtract
        _sTooltip = My.Resources.sOpSubtractTooltip
        _buttonText = "-"
        _numOperType = NumberOperatorType.Offset
        _sOpStringIm = sIm1 & " - " & sIm2 & " + Offset"
        _sOpStringNum = sIm1 & " - " & sNumber
    End Sub


    Protected Overrides Function OnApplyOp(ByVal Image1 As IQL.Engine.McImage, _
        ByVal Options As McOpOptions) As IQL.Engine.McImage

        'to image or constant
        With CType(Image1.Op, McOperations)
            If Options.ImageElseNumber Then
                Return .Subtract(Options.Image2, Options.OffsetValue)
            Else
                Return .Subtract(Options.Value)
            End If
        End With

    End Function

End Class
