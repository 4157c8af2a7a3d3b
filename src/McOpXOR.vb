Imports QuavoFen.Addins.Operations.McOpOptions
Imports QuavoFen.IQL.Operations

''' <summary>
''' XOR stands for either/or AND. It performs an EITHER/OR operation. The XOR returns 0 in
'''  each bit position where both bits are 1 or both bits are 0 and a 1 in each position where only
'''  one of the bits is a 1. It works on integer images only.
''' </summary>
''' <remarks></remarks>
Public Class McOpXOR
    Inherits McOpClass

    Public Sub New()
        MyBase.new()
        _sName = "XOR"
        _sTooltip = My.Resources.sOpXORTt
        _buttonText = "XOR"
        _numOperType = NumberOperatorType.PositiveInteger
        _sOpStringIm = sIm1 & " XOR " & sIm2
        _sOpStringNum = sIm1 & " XOR " & sNumber

        'not floating point supported
        _isFloatSupported = False
    End Sub


    ''' <summary>
    ''' CType throws when Image1.Op is not an McOperations, before any operand is read.
    ''' </summary>
    Protected Overrides Function OnApplyOp(ByVal Image1 As IQL.Engine.McImage, _
        ByVal Options As McOpOptions) As IQL.Engine.McImage

        'to image or constant
        With CType(Image1.Op, McOperations)
            ' Options.Image2 is read only when ImageElseNumber is True, and Options.Value only
            ' when it is False.
            If Options.ImageElseNumber Then
                Return .Xor(Options.Image2)
            Else
                Return .Xor(Options.Value)
            End If
        End With

    End Function

End Class
