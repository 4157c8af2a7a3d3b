' Stand-in for the host application, written only for this add-in: per-pixel arithmetic.
Imports QuavoFen.IQL.Engine

Namespace QuavoFen.IQL.Operations

    ''' <summary>
    ''' The operations of one image. Each method changes that image in place and returns it.
    ''' Integer images round and clamp results to 0..255; float images keep the raw values.
    ''' </summary>
    Public Class McOperations
        Private ReadOnly m_image As McImage

        Friend Sub New(image As McImage)
            m_image = image
        End Sub

        ''' <summary>Rounds and clamps to 0..255 (NaN gives 0).</summary>
        Friend Shared Function ToByteRange(v As Double) As Double
            If Double.IsNaN(v) Then Return 0
            Return Math.Max(0, Math.Min(255, Math.Round(v)))
        End Function

        ' The value as an Integer for bitwise work.
        Private Shared Function Bits(v As Double) As Integer
            If Double.IsNaN(v) Then Return 0
            Return CInt(Math.Max(Integer.MinValue, Math.Min(Integer.MaxValue, v)))
        End Function

        ' Runs f(A, B) on every pixel; operand is an McImage or a number.
        Private Function Run(f As Func(Of Double, Double, Double), operand As Object, Optional bitwise As Boolean = False) As McImage
            If operand Is Nothing Then Throw New ArgumentNullException("operand", "The second image is missing")
            Dim img2 As McImage = TryCast(operand, McImage)
            If bitwise AndAlso (Not m_image.IsInteger OrElse (img2 IsNot Nothing AndAlso Not img2.IsInteger)) Then
                Throw New InvalidOperationException("Bitwise operations need an integer image")
            End If
            If img2 IsNot Nothing AndAlso (img2.Width <> m_image.Width OrElse img2.Height <> m_image.Height) Then
                Throw New ArgumentException(String.Format("Images must have the same size: {0} x {1} and {2} x {3}",
                    m_image.Width, m_image.Height, img2.Width, img2.Height))
            End If
            Dim n As Double = If(img2 Is Nothing, CDbl(operand), 0)
            Dim count As Integer = m_image.Width * m_image.Height
            Dim data As Double() = m_image.Data
            For c As Integer = 0 To m_image.NumberOfChannels - 1
                Dim c2 As Integer = If(img2 Is Nothing, 0, Math.Min(c, img2.NumberOfChannels - 1))
                For i As Integer = 0 To count - 1
                    Dim b As Double = If(img2 Is Nothing, n, img2.Data(c2 * count + i))
                    Dim r As Double = f(data(c * count + i), b)
                    data(c * count + i) = If(m_image.IsInteger, ToByteRange(r), r)
                Next
            Next
            m_image.RaiseChanged()
            Return m_image
        End Function

        ' Each operand is a second McImage or a number.
        Public Function Add(operand As Object) As McImage
            Return Run(Function(a, b) a + b, operand)
        End Function

        Public Function Subtract(operand As Object, Optional offset As Double = 0) As McImage
            Return Run(Function(a, b) a - b + offset, operand)
        End Function

        Public Function Multiply(operand As Object, Optional scale As Double = 1) As McImage
            Return Run(Function(a, b) a * b * scale, operand)
        End Function

        Public Function Divide(operand As Object, Optional scale As Double = 1) As McImage
            Return Run(Function(a, b) a / b * scale, operand)
        End Function

        Public Function Difference(operand As Object) As McImage
            Return Run(Function(a, b) Math.Abs(a - b), operand)
        End Function

        Public Function Minimum(operand As Object) As McImage
            Return Run(Function(a, b) Math.Min(a, b), operand)
        End Function

        Public Function Maximum(operand As Object) As McImage
            Return Run(Function(a, b) Math.Max(a, b), operand)
        End Function

        Public Function [Set](n As Double) As McImage
            Return Run(Function(a, b) b, n)
        End Function

        Public Function Average(operand As Object) As McImage
            Return Run(Function(a, b) (a + b) / 2, operand)
        End Function

        ''' <summary>Type maximum minus A: 255 on 8-bit images, the largest pixel on float images.</summary>
        Public Function Inverse() As McImage
            Dim max As Double = If(m_image.IsInteger, 255, m_image.Data.Max())
            Return Run(Function(a, b) b - a, max)
        End Function

        Public Function Log() As McImage
            Return Run(Function(a, b) Math.Log(a), 0.0)
        End Function

        Public Function Exponent(n As Double) As McImage
            Return Run(Function(a, b) Math.Pow(a, b), n)
        End Function

        Public Function Sqrt() As McImage
            Return Run(Function(a, b) Math.Sqrt(a), 0.0)
        End Function

        Public Function Square() As McImage
            Return Run(Function(a, b) a * a, 0.0)
        End Function

        Public Function Power(operand As Object) As McImage
            Return Run(Function(a, b) Math.Pow(a, b), operand)
        End Function

        ' Bitwise operations work on the 8 bits of integer images.
        Public Function [And](operand As Object) As McImage
            Return Run(Function(a, b) Bits(a) And Bits(b) And 255, operand, True)
        End Function

        Public Function [Or](operand As Object) As McImage
            Return Run(Function(a, b) (Bits(a) Or Bits(b)) And 255, operand, True)
        End Function

        Public Function Nand(operand As Object) As McImage
            Return Run(Function(a, b) (Not (Bits(a) And Bits(b))) And 255, operand, True)
        End Function

        Public Function [Xor](operand As Object) As McImage
            Return Run(Function(a, b) (Bits(a) Xor Bits(b)) And 255, operand, True)
        End Function

        Public Function Nor(operand As Object) As McImage
            Return Run(Function(a, b) (Not (Bits(a) Or Bits(b))) And 255, operand, True)
        End Function

        Public Function [Not]() As McImage
            Return Run(Function(a, b) (Not Bits(a)) And 255, 0.0, True)
        End Function

    End Class

End Namespace
