' Stand-in for the maker's WakoTextBoxEx control, which no registry serves: a TextBox whose back colour
' is OnBackColor while it has the focus and OutBackColor while it has not.
Namespace WakoTextBoxEx

    Public Class WakoTextBoxEx
        Inherits TextBox

        Public Property OnBackColor As Color = SystemColors.Window
        Public Property OutBackColor As Color = SystemColors.Window

        Public Sub New()
            Hook(Me, Function() OnBackColor, Function() OutBackColor)
        End Sub

    End Class

End Namespace
