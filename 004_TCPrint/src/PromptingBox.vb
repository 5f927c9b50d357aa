''' <summary>
''' Asks for one report parameter value in a small dialog whose input fits the value's type.
''' </summary>
Public Class PromptingBox
    ''' <summary>
    ''' Chooses both the input control built below and the kind of value ShowPrompt returns;
    ''' vtString and any other value not listed in the first Select fall through to a plain text
    ''' box.
    ''' </summary>
    Public Enum ValueTypes
        vtString
        vtBoolean
        vtCurrency
        vtDate
        vtDateTime
        vtNumber
        vtTime
    End Enum

    ''' <summary>
    ''' OK returns the value typed as ValueType asks (String, Boolean, Decimal, Date); Cancel
    ''' returns Nothing.
    ''' </summary>
    Public Function ShowPrompt(ByVal Prompt As String, ByVal Title As String, ByVal ValueType As ValueTypes, ByVal DefaultValue As Object) As Object
        Dim frm As New Form
        Dim lblPrompt As New Label
        Dim input As Control
        Dim btnOK As New Button
        Dim btnCancel As New Button

        ' Each branch seeds its control from DefaultValue and uses False, 0, Now or an empty
        ' string when it is Nothing; a DefaultValue that will not convert, such as "abc" for
        ' vtNumber, throws from CBool, CDec or CDate before the form is shown.
        Select Case ValueType
            Case ValueTypes.vtBoolean
                input = New CheckBox With {.Checked = If(DefaultValue Is Nothing, False, CBool(DefaultValue))}
            Case ValueTypes.vtCurrency, ValueTypes.vtNumber
                ' Decimal.MinValue and Decimal.MaxValue leave the range open; currency shows 2
                ' decimal places and numbers show 4.
                input = New NumericUpDown With {.Minimum = Decimal.MinValue, .Maximum = Decimal.MaxValue,
                    .DecimalPlaces = If(ValueType = ValueTypes.vtCurrency, 2, 4),
                    .Value = If(DefaultValue Is Nothing, 0D, CDec(DefaultValue))}
            Case ValueTypes.vtDate, ValueTypes.vtDateTime, ValueTypes.vtTime
                Dim picker As New DateTimePicker With {.Value = If(DefaultValue Is Nothing, Now, CDate(DefaultValue))}
                If ValueType = ValueTypes.vtDate Then
                    picker.Format = DateTimePickerFormat.Short
                ElseIf ValueType = ValueTypes.vtTime Then
                    picker.Format = DateTimePickerFormat.Time
                    ' ShowUpDown replaces the drop-down calendar with spin buttons, since only the
                    ' time is edited.
                    picker.ShowUpDown = True
                Else
                    picker.Format = DateTimePickerFormat.Custom
                    picker.CustomFormat = "g"
                End If
                input = picker
            Case Else
                input = New TextBox With {.Text = If(DefaultValue Is Nothing, "", CStr(DefaultValue))}
        End Select

        frm.Text = Title
        frm.FormBorderStyle = FormBorderStyle.FixedDialog
        frm.StartPosition = FormStartPosition.CenterScreen
        frm.MaximizeBox = False
        frm.MinimizeBox = False
        ' The bounds set below are fixed pixel positions laid out for this 320 by 110 client area.
        frm.ClientSize = New Size(320, 110)
        lblPrompt.Text = Prompt
        lblPrompt.SetBounds(10, 10, 300, 20)
        input.SetBounds(10, 35, 300, 22)
        btnOK.Text = "OK"
        ' Giving each button a DialogResult makes a click close the modal form with that result,
        ' and AcceptButton and CancelButton map Enter and Esc to the same two results.
        btnOK.DialogResult = DialogResult.OK
        btnOK.SetBounds(150, 75, 75, 25)
        btnCancel.Text = "Cancel"
        btnCancel.DialogResult = DialogResult.Cancel
        btnCancel.SetBounds(235, 75, 75, 25)
        frm.Controls.AddRange(New Control() {lblPrompt, input, btnOK, btnCancel})
        frm.AcceptButton = btnOK
        frm.CancelButton = btnCancel

        ' Any result but OK, including closing from the title bar, gives Nothing, while OK with an
        ' empty text box gives "" instead.
        If frm.ShowDialog() <> DialogResult.OK Then
            Return Nothing
        End If
        ' This Select must match the first one, because each DirectCast assumes the control that
        ' the first Select built for the same ValueType.
        Select Case ValueType
            Case ValueTypes.vtBoolean
                Return DirectCast(input, CheckBox).Checked
            Case ValueTypes.vtCurrency, ValueTypes.vtNumber
                Return DirectCast(input, NumericUpDown).Value
            Case ValueTypes.vtDate
                ' vtDate drops the time, so 14:30 on a day comes back as that day at midnight;
                ' vtTime keeps the whole DateTime, date included.
                Return DirectCast(input, DateTimePicker).Value.Date
            Case ValueTypes.vtDateTime, ValueTypes.vtTime
                Return DirectCast(input, DateTimePicker).Value
            Case Else
                Return input.Text
        End Select
    End Function
End Class
