' Puts one DatePicker on a form and runs it.
Module Example

    Sub Main()
        Dim form As New Form With {.Text = "DatePicker"}
        form.Controls.Add(New DatePicker With {.Location = New Point(12, 12)})
        Application.Run(form)
    End Sub

End Module
