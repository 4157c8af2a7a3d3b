Imports QuavoFen.Addins.Operations.McOpOptions
Imports QuavoFen.IQL.Operations

''' <summary>
''' NAND stands for NOT AND. It returns the complement of performing an AND operation.
'''  The results are obtained by checking the bit or block in one code word with the
'''  corresponding bit or block in another code word. The NAND returns 0 in each bit position
'''  where both bits are 1 and returns 1 in each position where both bits are not 1. It works on
'''  integer images only.
''' </summary>
''' <remarks></remarks>
Public Class McOpNand
    Inherits McOpClass

    Public Sub New()
        MyBase.new()
        _sName = "NAND"
        _sTooltip = My.Resources.sOpNANDTt
        ' The button text puts underline tags around AND, so it differs from the plain name "NAND"
        ' set above.
        _buttonText = "<u>AND</u>"
        _numOperType = NumberOperatorType.PositiveInteger
        _sOpStringIm = sIm1 & " NAND " & sIm2
        _sOpStringNum = sIm1 & " NAND " & sNumber

        'not floating point supported
        _isFloatSupported = False
    End Sub


    ''' <summary>
    ''' As in OR, CType throws if Image1.Op is not an McOperations.
    ''' </summary>
    Protected Overrides Function OnApplyOp(ByVal Image1 As IQL.Engine.McImage, _
        ByVal Options As McOpOptions) As IQL.Engine.McImage

        'to image or constant
        With CType(Image1.Op, McOperations)
            ' True applies NAND against Options.Image2 and False against Options.Value. Only one
            ' operand is read.
            If Options.ImageElseNumber Then
                Return .Nand(Options.Image2)
            Else
                Return .Nand(Options.Value)
            End If
        End With

    End Function


End Class
