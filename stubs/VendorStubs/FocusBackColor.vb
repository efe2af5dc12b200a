' Part of the stand-ins for the maker's WakoTextBoxEx, WakoComboBoxEx and WakoDateTimePicker controls:
' the back colour that each of them switches when it gets or loses the focus.
Friend Module FocusBackColor

    ''' <summary>
    ''' Gives the control the colour of getOn while it has the focus and that of getOut while it has not.
    ''' </summary>
    Friend Sub Hook(ByVal ctl As Control, ByVal getOn As Func(Of Color), ByVal getOut As Func(Of Color))
        AddHandler ctl.Enter, Sub() ctl.BackColor = getOn()
        AddHandler ctl.Leave, Sub() ctl.BackColor = getOut()
    End Sub

End Module
