Imports QuavoFen.Addins.Operations.McOpOptions
Imports QuavoFen.IQL.Operations

''' <summary>
''' Difference operation class. The absolute difference of the first image and the second image
'''  or a number.
''' </summary>
''' <remarks></remarks>
Public Class McOpDiff
    Inherits McOpClass

    Public Sub New()
        MyBase.new()
        _sName = My.Resources.sOpDifference
        _sTooltip = My.Resources.sOpDifferenceTooltip
        _buttonText = "|-|"
        _numOperType = NumberOperatorType.None
        _sOpStringIm = "|" & sIm1 & " - " & sIm2 & "|"
        _sOpStringNum = "|" & sIm1 & " - " & sNumber & "|"
    End Sub


    Protected Overrides Function OnApplyOp(ByVal Image1 As IQL.Engine.McImage, _
        ByVal Options As McOpOptions) As IQL.Engine.McImage

        'to image or constant
        With CType(Image1.Op, McOperations)
            If Options.ImageElseNumber Then
                Return .Difference(Options.Image2)
            Else
                Return .Difference(Options.Value)
            End If
        End With

    End Function

End Class
