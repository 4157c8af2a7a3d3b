Imports QuavoFen.Addins.Operations.McOpOptions
Imports QuavoFen.IQL.Operations

''' <summary>
''' Minimum operation class. Each pixel takes the lower of the first image and the second image
'''  or a number.
''' </summary>
''' <remarks></remarks>
Public Class McOpMin
    Inherits McOpClass

    Public Sub New()
        MyBase.new()
        _sName = My.Resources.sOpMinimum
        _sTooltip = My.Resources.sOpMinimumTt
        _buttonText = "Min"
        _numOperType = NumberOperatorType.None
        _sOpStringIm = "Min(" & sIm1 & ", " & sIm2 & ")"
        _sOpStringNum = "Min(" & sIm1 & ", " & sNumber & ")"
    End Sub


    Protected Overrides Function OnApplyOp(ByVal Image1 As IQL.Engine.McImage, _
        ByVal Options As McOpOptions) As IQL.Engine.McImage

        'to image or constant
        With CType(Image1.Op, McOperations)
            If Options.ImageElseNumber Then
                Return .Minimum(Options.Image2)
            Else
                Return .Minimum(Options.Value)
            End If
        End With

    End Function

End Class
