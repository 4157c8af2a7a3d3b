Imports QuavoFen.Addins.Operations.McOpOptions
Imports QuavoFen.IQL.Operations

''' <summary>
''' Maximum operation class. Each pixel takes the higher of the first image and the second image
'''  or a number.
''' </summary>
''' <remarks></remarks>
Public Class McOpMax
    Inherits McOpClass

    Public Sub New()
        MyBase.new()
        _sName = My.Resources.sOpMaximum
        _sTooltip = My.Resources.sOpMaximumTt
        _buttonText = "Max"
        _numOperType = NumberOperatorType.None
        _sOpStringIm = "Max(" & sIm1 & ", " & sIm2 & ")"
        _sOpStringNum = "Max(" & sIm1 & ", " & sNumber & ")"
    End Sub


    Protected Overrides Function OnApplyOp(ByVal Image1 As IQL.Engine.McImage, _
        ByVal Options As McOpOptions) As IQL.Engine.McImage

        'to image or constant
        With CType(Image1.Op, McOperations)
            If Options.ImageElseNumber Then
                Return .Maximum(Options.Image2)
            Else
                Return .Maximum(Options.Value)
            End If
        End With

    End Function

End Class
