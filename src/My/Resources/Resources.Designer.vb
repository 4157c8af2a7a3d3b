Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  Clase de recurso fuertemente tipado, para buscar cadenas traducidas, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Devuelve la instancia de ResourceManager almacenada en caché utilizada por esta clase.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("QuavoFen.Addins.Operations.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Reemplaza la propiedad CurrentUICulture del subproceso actual para todas las
        '''  búsquedas de recursos mediante esta clase de recurso fuertemente tipado.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property add_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("add_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property calculator_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("calculator_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ok_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ok_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Add to Result Image.
        '''</summary>
        Friend ReadOnly Property sAddToResult() As String
            Get
                Return ResourceManager.GetString("sAddToResult", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a First Image.
        '''</summary>
        Friend ReadOnly Property sImage1() As String
            Get
                Return ResourceManager.GetString("sImage1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Second Image.
        '''</summary>
        Friend ReadOnly Property sImage2() As String
            Get
                Return ResourceManager.GetString("sImage2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Operations (Add-Dll).
        '''</summary>
        Friend ReadOnly Property sModule() As String
            Get
                Return ResourceManager.GetString("sModule", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Multiply.
        '''</summary>
        Friend ReadOnly Property sMultiply() As String
            Get
                Return ResourceManager.GetString("sMultiply", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Multiplies the first image/number
        '''  with the second number/image.
        '''.
        '''</summary>
        Friend ReadOnly Property sMultiplyDescr() As String
            Get
                Return ResourceManager.GetString("sMultiplyDescr", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Number.
        '''</summary>
        Friend ReadOnly Property sNumber() As String
            Get
                Return ResourceManager.GetString("sNumber", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Add.
        '''</summary>
        Friend ReadOnly Property sOpAdd() As String
            Get
                Return ResourceManager.GetString("sOpAdd", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a This function adds a constant value to each pixel value in
        '''  one image or adds two images, generating an output image. .
        '''</summary>
        Friend ReadOnly Property sOpAddTooltip() As String
            Get
                Return ResourceManager.GetString("sOpAddTooltip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a The result image will have a pixel value equal to the
        '''  number 1 in each bit position where 1 exists in the
        '''  corresponding bit positions of both of the images..
        '''</summary>
        Friend ReadOnly Property sOpAndTt() As String
            Get
                Return ResourceManager.GetString("sOpAndTt", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Average.
        '''</summary>
        Friend ReadOnly Property sOpAverage() As String
            Get
                Return ResourceManager.GetString("sOpAverage", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a The result image will have a pixel value equal to the averaged
        '''  intensity of the corresponding bit positions of both of the images..
        '''</summary>
        Friend ReadOnly Property sOpAverageTt() As String
            Get
                Return ResourceManager.GetString("sOpAverageTt", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Difference.
        '''</summary>
        Friend ReadOnly Property sOpDifference() As String
            Get
                Return ResourceManager.GetString("sOpDifference", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a This function performs the pixel by pixel subtraction between
        '''  one image and a second image or constant value. The result will be
        '''  the different of the two values..
        '''</summary>
        Friend ReadOnly Property sOpDifferenceTooltip() As String
            Get
                Return ResourceManager.GetString("sOpDifferenceTooltip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Divide.
        '''</summary>
        Friend ReadOnly Property sOpDivide() As String
            Get
                Return ResourceManager.GetString("sOpDivide", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a This function performs the pixel by pixel division between
        '''  one image and a second image or constant value. The result will be
        '''  the division of the two values..
        '''</summary>
        Friend ReadOnly Property sOpDivideTooltip() As String
            Get
                Return ResourceManager.GetString("sOpDivideTooltip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a ^n (Exponent).
        '''</summary>
        Friend ReadOnly Property sOpExponent() As String
            Get
                Return ResourceManager.GetString("sOpExponent", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a This function raises each pixel to the power of “n”.
        '''  The F (a) element gives the target pixel value and F(a
        '''+ n) gives the corresponding value at the destination angle “n” from the target pixel value. .
        '''</summary>
        Friend ReadOnly Property sOpExponentTt() As String
            Get
                Return ResourceManager.GetString("sOpExponentTt", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Inverse.
        '''</summary>
        Friend ReadOnly Property sOpInverse() As String
            Get
                Return ResourceManager.GetString("sOpInverse", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a This function inverts the pixel values in the original image by
        '''  subtracting the original image from the maximum grayscale
        '''  value. Bright objects are darkened; dark objects take on
        '''  lighter shades of gray. For 8-bit images, the maximum
        '''  pixel value is 255, and the output image would be F (255
        '''- Pixel Value)..
        '''</summary>
        Friend ReadOnly Property sOpInverseTt() As String
            Get
                Return ResourceManager.GetString("sOpInverseTt", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Logarithmic.
        '''</summary>
        Friend ReadOnly Property sOpLogarithm() As String
            Get
                Return ResourceManager.GetString("sOpLogarithm", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a This type of enhancement can be used for improving the
        '''  appearance of an underexposed image if it is too dark. It is
        '''  used to amplify the low-intensity regions of the image..
        '''</summary>
        Friend ReadOnly Property sOpLogarithmTt() As String
            Get
                Return ResourceManager.GetString("sOpLogarithmTt", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Maximum.
        '''</summary>
        Friend ReadOnly Property sOpMaximum() As String
            Get
                Return ResourceManager.GetString("sOpMaximum", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a The result image will be produced from image A and a
        '''  portion of the maximum pixel value of the corresponding pixels in image B..
        '''</summary>
        Friend ReadOnly Property sOpMaximumTt() As String
            Get
                Return ResourceManager.GetString("sOpMaximumTt", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Minimum.
        '''</summary>
        Friend ReadOnly Property sOpMinimum() As String
            Get
                Return ResourceManager.GetString("sOpMinimum", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a The result image will be produced from image A and portion of the minimum
        '''  pixel value of the corresponding pixels in image B..
        '''</summary>
        Friend ReadOnly Property sOpMinimumTt() As String
            Get
                Return ResourceManager.GetString("sOpMinimumTt", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a The NAND function checks whether any bits are not in
        '''  common between two code words (only under the integer type image)..
        '''</summary>
        Friend ReadOnly Property sOpNANDTt() As String
            Get
                Return ResourceManager.GetString("sOpNANDTt", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a This function checks whether no bits are in common between
        '''  two code words. It provides the Boolean NOT OR function
        '''  of two numbers, on a bitwise basis. The NOR returns 0
        '''  in each bit position where either bit is 1 and returns 1 in
        '''  each position where both bits are 0. It works for only
        '''  integer images..
        '''</summary>
        Friend ReadOnly Property sOpNORTt() As String
            Get
                Return ResourceManager.GetString("sOpNORTt", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a This function checks whether there are any inverted or
        '''  complement functions in the code words. The NOT function
        '''  checks whether both bits are 0 or both bits are 1. It
        '''  provides a complement for the specified code word..
        '''</summary>
        Friend ReadOnly Property sOpNOTTt() As String
            Get
                Return ResourceManager.GetString("sOpNOTTt", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a The OR function checks whether any bits are in common
        '''  between two code words and provides the Boolean OR
        '''  function of two numbers, on a bitwise basis. It works
        '''  only for the integer images..
        '''</summary>
        Friend ReadOnly Property sOpOrTt() As String
            Get
                Return ResourceManager.GetString("sOpOrTt", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Power.
        '''</summary>
        Friend ReadOnly Property sOpPower() As String
            Get
                Return ResourceManager.GetString("sOpPower", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a This function is used with the square root or logarithmic
        '''  transformation to improve the image display. A certain
        '''  portion of the image can be extracted by improving the
        '''  contrast of a particular gray level band. The input for the
        '''  power function is a gray image (both float and integer).
        '''  This function calculates the input value raised to the
        '''  power in the three bands. The mathematical method is:
        '''  New Pixel Value = F (a).Pin You can change the attributes and the range value..
        '''</summary>
        Friend ReadOnly Property sOpPowerTt() As String
            Get
                Return ResourceManager.GetString("sOpPowerTt", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Set.
        '''</summary>
        Friend ReadOnly Property sOpSet() As String
            Get
                Return ResourceManager.GetString("sOpSet", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a This function takes an image and a constant value and set the
        '''  entire image to that value..
        '''</summary>
        Friend ReadOnly Property sOpSetTt() As String
            Get
                Return ResourceManager.GetString("sOpSetTt", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Square.
        '''</summary>
        Friend ReadOnly Property sOpSquare() As String
            Get
                Return ResourceManager.GetString("sOpSquare", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a This function sharpens the image when the squared elements
        '''  in the image are multiplied..
        '''</summary>
        Friend ReadOnly Property sOpSquareRoot() As String
            Get
                Return ResourceManager.GetString("sOpSquareRoot", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a This square root transformation has a high sensitivity for the
        '''  small and bright objects in the high density areas. To
        '''  avoid this problem, a square root function can be applied
        '''  to the images. The mathematical notation is=. The object
        '''  contrast is enhanced at the darker end of the gray scale to
        '''  minimize the noise in the dark areas and at the opposite
        '''  end of the scale. A decline in contrast occurs at the
        '''  brighter end of the scale. This function will accept both
        '''  integer and floating point images..
        '''</summary>
        Friend ReadOnly Property sOpSquareRootTt() As String
            Get
                Return ResourceManager.GetString("sOpSquareRootTt", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a This function raises the original image to the 2
        '''nd
        ''' order and then
        '''  multiplies with the original image. It sharpens the image
        '''  when the squared elements in the image are multiplied..
        '''</summary>
        Friend ReadOnly Property sOpSquareTt() As String
            Get
                Return ResourceManager.GetString("sOpSquareTt", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Subtract.
        '''</summary>
        Friend ReadOnly Property sOpSubtract() As String
            Get
                Return ResourceManager.GetString("sOpSubtract", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a This function takes a constant value from each pixel in an
        '''  image and generates a new image..
        '''</summary>
        Friend ReadOnly Property sOpSubtractTooltip() As String
            Get
                Return ResourceManager.GetString("sOpSubtractTooltip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a The XOR function checks whether any bits are in common
        '''  between two code words. It extracts information from the
        '''  images using Boolean function. The XOR function is used
        '''  to compare two code words and look for similarities. To
        '''  compare, the XOR function works on a bit by bit basis
        '''  for the entire code word. The XOR returns 0 in each
        '''  bit position where both bits are 1 or both bits are 0
        '''  and returns 1 in each position where only one
        '''  of the bits is equal to 1. It
        '''  works for only integer
        '''  images..
        '''</summary>
        Friend ReadOnly Property sOpXORTt() As String
            Get
                Return ResourceManager.GetString("sOpXORTt", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Scaling Factor.
        '''</summary>
        Friend ReadOnly Property sScalingFactor() As String
            Get
                Return ResourceManager.GetString("sScalingFactor", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property wizard_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("wizard_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
