Imports QuavoFen.Addins.Operations.McOpOptions

''' <summary>
''' Base class of the operations the dialog offers. A derived class sets the fields in its
'''  constructor and computes the result in OnApplyOp.
''' </summary>
''' <remarks></remarks>
Public MustInherit Class McOpClass

    Protected _sName As String
    Protected _sTooltip As String
    Protected _buttonText As String
    Protected _numOperType As NumberOperatorType = NumberOperatorType.None
    Protected _sOpStringIm As String
    Protected _sOpStringNum As String
    Protected _isFloatSupported As Boolean = True

    Public ReadOnly Property Name() As String
        Get
            Return _sName
        End Get
    End Property

    Public ReadOnly Property Tooltip() As String
        Get
            Return _sTooltip
        End Get
    End Property

    Public ReadOnly Property ButtonText() As String
        Get
            Return _buttonText
        End Get
    End Property

    Public ReadOnly Property NumOperType() As NumberOperatorType
        Get
            Return _numOperType
        End Get
    End Property

    Public ReadOnly Property IsFloatSupported() As Boolean
        Get
            Return _isFloatSupported
        End Get
    End Property

    ''' <summary>
    ''' The expression text: the image form when Options.ImageElseNumber is True, else the number form.
    ''' </summary>
    Default Public ReadOnly Property OperationString(ByVal Options As McOpOptions) As String
        Get
            If Options.ImageElseNumber Then Return _sOpStringIm
            Return _sOpStringNum
        End Get
    End Property

    ''' <summary>
    ''' Applies the operation to Image1 in place and returns the result.
    ''' </summary>
    Public Function ApplyOp(ByVal Image1 As IQL.Engine.McImage, ByVal Options As McOpOptions) As IQL.Engine.McImage
        Return OnApplyOp(Image1, Options)
    End Function

    Protected MustOverride Function OnApplyOp(ByVal Image1 As IQL.Engine.McImage, _
        ByVal Options As McOpOptions) As IQL.Engine.McImage

End Class
