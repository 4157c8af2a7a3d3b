Imports QuavoFen.Addins.Operations.McOpOptions
Imports QuavoFen.IQL.Operations

''' <summary>
''' OR operation class. The OR function checks whether any bits are in common between two
'''  code words and provides the Boolean OR function of two numbers, on a bitwise basis. This
'''  function applies only to integer images.
''' The OR returns 1 in each bit position where at least one bit is 1 and returns 0 in each position
'''  where both bits are 0.
''' </summary>
''' <remarks></remarks>
Public Class McOpOr
    Inherits McOpClass

    ''' <summary>
    ''' OR takes the same settings as XOR, NAND and NOR. Only the name, tooltip and operator word
    ''' change.
    ''' </summary>
    Public Sub New()
        MyBase.new()
        _sName = "OR"
        _sTooltip = My.Resources.sOpOrTt
        _buttonText = "OR"
        _numOperType = NumberOperatorType.PositiveInteger
        _sOpStringIm = sIm1 & " OR " & sIm2
        _sOpStringNum = sIm1 & " OR " & sNumber

        'not floating point supported
        _isFloatSupported = False
    End Sub


    ''' <summary>
    ''' CType throws if Image1.Op is not an McOperations, so the first image must carry that
    ''' operations object.
    ''' </summary>
    Protected Overrides Function OnApplyOp(ByVal Image1 As IQL.Engine.McImage, _
        ByVal Options As McOpOptions) As IQL.Engine.McImage
        'to image or constant
        With CType(Image1.Op, McOperations)
            ' True takes the second image and False takes the number in Options.Value. The other
            ' operand is never read.
            If Options.ImageElseNumber Then
                Return .Or(Options.Image2)
            Else
                Return .Or(Options.Value)
            End If
        End With

    End Function


End Class
