''' <summary>
''' Helpers for the Persian date picker: MaxDaysInMonth gets a month's length as the day gap between
''' its first day and the next month's first day, wrapping month 12 to month 1 of the following
''' year; TwoDigit zero-pads numbers below 10.
''' </summary>
Module Module1
    Public V_DateValue As String

    ' get days in each month
    Public Function MaxDaysInMonth(ByVal Y As Integer, ByVal M As Byte) As Byte

        Dim YX As Integer
        Dim MX As Byte
        Dim PC As New Globalization.PersianCalendar

        If M = 12 Then
            YX = Y + 1
            MX = 1
        Else
            YX = Y
            MX = M + 1
        End If

        Dim D1 = PC.ToDateTime(Y, M, 1, 0, 0, 0, 0)
        Dim D2 = PC.ToDateTime(YX, MX, 1, 0, 0, 0, 0)

        Return (D2 - D1).Days

    End Function

    Public Function TwoDigit(ByVal n As Integer) As String
        TwoDigit = IIf(n < 10, "0" & n, "" & n)
    End Function

End Module
