' Stand-in for the DotNetBar control library, written only for this add-in.
' Style enums and small helpers. The style values are only stored.

Namespace DevComponents.DotNetBar

    Public Enum eOrientation
        Horizontal
        Vertical
    End Enum

    Public Enum eDotNetBarStyle
        Office2007
    End Enum

    Public Enum eCornerType
        Square
    End Enum

    Public Enum eButtonStyle
        [Default]
        ImageAndText
    End Enum

    Public Enum eImagePosition
        Left
        Top
    End Enum

    Public Enum eMenuVisibility
        VisibleAlways
    End Enum

    Public Enum eButtonColor
        None
        Orange
        Magenta
    End Enum

    Public Enum eCheckBoxStyle
        CheckBox
        RadioButton
    End Enum

    Public Enum eHorizontalItemsAlignment
        Left
        Right
    End Enum

    ' Visual style settings; only stored.
    Public Class ElementStyle
        Public Property [Class] As String = ""
        Public Property CornerType As eCornerType
    End Class

    ' Plain message box.
    Public NotInheritable Class MessageBoxEx
        Private Sub New()
        End Sub

        Public Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon) As DialogResult
            Return MessageBox.Show(text, caption, buttons, icon)
        End Function
    End Class

    Friend Module Markup
        ' Removes text markup tags; <br/> becomes a line break.
        Friend Function StripMarkup(s As String) As String
            If String.IsNullOrEmpty(s) Then Return ""
            s = System.Text.RegularExpressions.Regex.Replace(s, "<br\s*/?>(\r?\n)?", vbCrLf,
                System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            s = System.Text.RegularExpressions.Regex.Replace(s, "<[^>]*>", "")
            Return s.Replace("&lt;", "<").Replace("&gt;", ">").Replace("&amp;", "&")
        End Function
    End Module

End Namespace
