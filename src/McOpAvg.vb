Imports QuavoFen.Addins.Operations.McOpOptions
Imports QuavoFen.IQL.Operations

''' <summary>
''' Average operation class. Each pixel takes the mean of the first image and the second image
'''  or a number.
''' </summary>
''' <remarks></remarks>
Public Class McOpAvg
    Inherits McOpClass

    Public Sub New()
        MyBase.new()
        _sName = My.Resources.sOpAverage
        _sTooltip = My.Resources.sOpAverageTt
        _buttonText = "Avg"
        _numOperType = NumberOperatorType.None
        _sOpStringIm = "(" & sIm1 & " + " & sIm2 & ") / 2"
        _sOpStringNum = "(" & sIm1 & " + " & sNumber & ") / 2"
    End Sub


    Protected Overrides Function OnApplyOp(ByVal Image1 As IQL.Engine.McImage, _
        ByVal Options As McOpOptions) As IQL.Engine.McImage

        'to image or constant
        With CType(Image1.Op, McOperations)
            If Options.ImageElseNumber Then
                Return .Average(Options.Image2)
            Else
                Return .Average(Options.Value)
            End If
        End With

    End Function

End Class
