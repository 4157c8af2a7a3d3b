Imports QuavoFen.Addins.Operations.McOpOptions
Imports QuavoFen.IQL.Operations

''' <summary>
''' Add operation class. Adds the second image, or a number, to the first image pixel by pixel.
''' </summary>
''' <remarks></remarks>
Public Class McOpAdd
    Inherits McOpClass

    Public Sub New()
        MyBase.new()
        _sName = My.Resources.sOpAdd
        _sTooltip = My.Resources.sOpAddTooltip
        _buttonText = "+"
        _numOperType = NumberOperatorType.None
        _sOpStringIm = sIm1 & " + " & sIm2
        _sOpStringNum = sIm1 & " + " & sNumber
    End Sub


    Protected Overrides Function OnApplyOp(ByVal Image1 As IQL.Engine.McImage, _
        ByVal Options As McOpOptions) As IQL.Engine.McImage

        'to image or constant
        With CType(Image1.Op, McOperations)
            If Options.ImageElseNumber Then
                Return .Add(Options.Image2)
            Else
                Return .Add(Options.Value)
            End If
        End With

    End Function

End Class
