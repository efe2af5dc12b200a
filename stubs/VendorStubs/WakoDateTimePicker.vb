' Stand-in for the maker's WakoDateTimePicker control, which no registry serves: a DateTimePicker whose
' back colour is OnBackColor while it has the focus and OutBackColor while it has not.
Namespace WakoDateTimePicker

    Public Class WakoDateTimePicker
        Inherits DateTimePicker

        Public Property OnBackColor As Color = SystemColors.Window
        Public Property OutBackColor As Color = SystemColors.Window

        Public Sub New()
            Hook(Me, Function() OnBackColor, Function() OutBackColor)
        End Sub

    End Class

End Namespace
