''' <summary>
''' The operands and numbers an operation is applied with. The dialog fills it from its controls
'''  and the settings, and hands it to McOpClass.ApplyOp.
''' </summary>
''' <remarks></remarks>
Public Class McOpOptions

    ''' <summary>
    ''' What the number spinner means for an operation, and which operands it takes.
    ''' </summary>
    Public Enum NumberOperatorType
        None
        NumberOnly
        PositiveInteger
        Offset
        Scale
        Number
        FirstImageOnly
    End Enum

    'operand symbols of the expression texts
    Public Const sIm1 As String = "Image1"
    Public Const sIm2 As String = "Image2"
    Public Const sNumber As String = "Number"

    ''' <summary>
    ''' True takes the second image as operand, False takes Value.
    ''' </summary>
    Public ImageElseNumber As Boolean = True
    Public Value As Double = 0
    Public OffsetValue As Double = 0
    Public ScaleValue As Double = 1
    Public Image2 As IQL.Engine.McImage

End Class
