Imports QuavoFen.Addins.Operations.McOpOptions
Imports QuavoFen.IQL.Operations

''' <summary>
''' NOR performs as NOT OR. It returns the complement of performing an OR operation.
'''  The results are obtained by checking the bit in one code word with the corresponding bit in
'''  another code word. The NOR returns 0 in each bit position where both bits are 0 and returns
'''  1 in each position where both bits are not 0. It works only for integer images.
''' </summary>
''' <remarks></remarks>
Public Class McOpNOR
    Inherits McOpClass

    Public Sub New()
        MyBase.new()
        _sName = "NOR"
        _sTooltip = My.Resources.sOpNORTt
        _buttonText = "NOR"
        ' PositiveInteger is shared by all the two-operand bitwise operations in this set. Only
        ' NOT uses a different kind.
        _numOperType = NumberOperatorType.PositiveInteger
        _sOpStringIm = sIm1 & " NOR " & sIm2
        _sOpStringNum = sIm1 & " NOR " & sNumber

        'not floating point supported
        _isFloatSupported = False
    End Sub


    ''' <summary>
    ''' CType throws if Image1.Op is not an McOperations. The image from the Nor call is returned
    ''' unchanged.
    ''' </summary>
    Protected Overrides Function OnApplyOp(ByVal Image1 As IQL.Engine.McImage, _
         ByVal Options As McOpOptions) As IQL.Engine.McImage

        'to image or constant
        With CType(Image1.Op, McOperations)
            ' ImageElseNumber chooses between the second image and the number. The other operand
            ' is not read.
            If Options.ImageElseNumber Then
                Return .Nor(Options.Image2)
            Else
                Return .Nor(Options.Value)
            End If
        End With
    End Function

End Class
