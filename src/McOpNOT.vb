Imports QuavoFen.Addins.Operations.McOpOptions
Imports QuavoFen.IQL.Operations

''' <summary>
''' The NOT function checks whether both bits are 0 or both bits are 1. It provides a
'''  complement for the specified code word as explained above. The thing to be carefully noted
'''  here is that in a byte, the NOT function considers all the bits in the byte. So, when applied to a
'''  byte (e.g., 10000011, when you say NOT 10000011, you assume that all the bits are
'''  toggled and includes leading zero. I.e., original code word 00100110 changes to
'''  11011001. In the code word 00100011, leading two 0s also change on toggling. Instead if
'''  any trailing zeros are present in the code word, they do not get changed to a 1 during
'''  toggling. The solution to this fault is to define a code word with at least 9 bits so that trailing
'''  zeros in the result can be avoided (e.g., 010001100000 changes to 101110011111). Thus,
'''  use of a definite length code word minimizes this fault. Generally, the length of the code word
'''  to perform toggling (for higher accuracy) is chosen to be multiples of 4, 8, 16,….
''' </summary>
''' <remarks></remarks>
Public Class McOpNOT
    Inherits McOpClass

    Public Sub New()
        MyBase.new()
        _sName = "NOT"
        _sTooltip = My.Resources.sOpNOTTt
        _buttonText = "NOT"
        ' NOT uses FirstImageOnly rather than PositiveInteger, since Not is called with no second
        ' operand.
        _numOperType = NumberOperatorType.FirstImageOnly
        _sOpStringIm = "NOT (" & sIm1 & ")"
        ' Both expression texts are the same, so the shown expression does not change with the
        ' image or number choice.
        _sOpStringNum = _sOpStringIm

        'not floating point supported
        _isFloatSupported = False
    End Sub


    ''' <summary>
    ''' Options is never read, so neither the second image nor the number affects the result. CType
    ''' still throws if Image1.Op is not an McOperations.
    ''' </summary>
    Protected Overrides Function OnApplyOp(ByVal Image1 As IQL.Engine.McImage, _
        ByVal Options As McOpOptions) As IQL.Engine.McImage

        'to image
        With CType(Image1.Op, McOperations)
            'not operator
            Return .Not()

        End With

    End Function

End Class
