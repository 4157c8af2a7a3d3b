Imports QuavoFen.Addins.Operations.McOpOptions
Imports QuavoFen.IQL.Operations

''' <summary>
''' AND operation class. The AND returns 1 in each bit position where both bits are 1 and 0
'''  elsewhere. This function applies only to integer images.
''' </summary>
''' <remarks></remarks>
Public Class McOpAND
    Inherits McOpClass

    Public Sub New()
        MyBase.new()
        _sName = "AND"
        _sTooltip = My.Resources.sOpAndTt
        _buttonText = "AND"
        _numOperType = NumberOperatorType.PositiveInteger
        _sOpStringIm = sIm1 & " AND " & sIm2
        _sOpStringNum = sIm1 & " AND " & sNumber

        'not floating point supported
        _isFloatSupported = False
    End Sub


    Protected Overrides Function OnApplyOp(ByVal Image1 As IQL.Engine.McImage, _
        ByVal Options As McOpOptions) As IQL.Engine.McImage

        'to image or constant
        With CType(Image1.Op, McOperations)
            If Options.ImageElseNumber Then
                Return .And(Options.Image2)
            Else
                Return .And(Options.Value)
            End If
        End With

    End Function

End Class
