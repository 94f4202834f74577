''' <summary>
''' Holds a year, month and day in three integer fields and clamps each write so the year stays
''' within 1301–1400, the month within 1–12 and the day within MaxDaysInMonth for that year and
''' month. Each setter ends with CheckDateValues, which reclamps the day and writes the formatted
''' date back into the TDate box. Text typed into the box is parsed through VDate when the box loses
''' focus. Enter or the BDown button opens a PersianDatePickerForm under the control. On load,
''' unless a typed or assigned date parsed successfully, the date becomes today in the Persian
''' calendar.
''' </summary>
Public Class DatePicker
    Dim GlobalD As Integer = 1, GlobalM As Integer = 1, GlobalY As Integer = 1301, GlobalW As Integer
    Dim V_Automatic_Date_Set As Boolean = True
    Function CheckDateValues()
        ' The day is reclamped because a month or year change can shorten the month, e.g. day 31
        ' becomes 30 if MaxDaysInMonth returns 30 for the new values; the box is then refreshed
        ' from the VDate getter.
        If GlobalD > MaxDaysInMonth(GlobalY, GlobalM) Then GlobalD = MaxDaysInMonth(GlobalY, GlobalM)
        TDate.Text = VDate
    End Function
    Function ChangeToDate(ByVal NewY As Integer, ByVal NewM As Integer, ByVal NewD As Integer)
        ' Routes the parts through the VDate setter, so they get the same clamping as typed text
        ' and clear the automatic-date flag.
        VDate = CStr(NewY) & "/" & CStr(NewM) & "/" & CStr(NewD)

    End Function

    Public Property VDay() As Byte
        Get

            Return CByte(GlobalD)
        End Get
        Set(ByVal Value As Byte)
            ' Value is a Byte and cannot be negative, so 0 becomes 1 and anything above the
            ' month's length becomes that length.
            If Value > 0 And Value <= MaxDaysInMonth(GlobalY, GlobalM) Then
                GlobalD = Value
            Else
                If Value < 1 Then
                    GlobalD = 1
                Else
                    GlobalD = MaxDaysInMonth(GlobalY, GlobalM)
                End If
            End If
            CheckDateValues()

        End Set
    End Property

    Public Property VMonth() As Byte
        Get
            Return CByte(GlobalM)


        End Get
        Set(ByVal Value As Byte)
            ' 0 becomes 1, and 13 to 255 become 12.
            If Value >= 1 And Value <= 12 Then
                GlobalM = Value
            Else
                If Value < 1 Then
                    GlobalM = 1
                Else
                    GlobalM = 12
                End If

            End If

            CheckDateValues()

        End Set
    End Property

    Public Property VYear() As Integer
        Get

            Return GlobalY
        End Get
        Set(ByVal Value As Integer)
            ' Years 1 to 99 are taken as short forms, e.g. 5 gives 1305. Zero, negatives and 100
            ' to 1300 give 1301, and values above 1400 give 1400.
            If Value > 1300 And Value <= 1400 Then
                GlobalY = Value
            Else
                If Value < 100 And Value > 0 Then
                    GlobalY = Value + 1300
                Else
                    If Value < 1301 Then
                        GlobalY = 1301
                    Else
                        GlobalY = 1400
                    End If
                End If
            End If
            CheckDateValues()

        End Set
    End Property

    Public Property VDate() As String
        Get
            Return (CStr(GlobalY) + "/" + TwoDigit(GlobalM) + "/" + TwoDigit(GlobalD))
        End Get
        Set(ByVal Value As String)
            Dim backup As String
            backup = V_DateValue
            Try

                Dim SlashPos1, SlashPos2 As Byte
                ' Positions are Bytes, so text without two slashes makes IndexOf return -1 and
                ' CByte throw, which lands in the Catch below.
                SlashPos1 = CByte(Value.IndexOf("/"))
                SlashPos2 = CByte(Value.IndexOf("/", SlashPos1 + 1))
                ' Val reads only the leading number, so non-numeric text gives 0 and the year
                ' clamps to 1301.
                GlobalY = CInt(Val(Microsoft.VisualBasic.Left(Value, SlashPos1)))

                If GlobalY > 1300 And GlobalY <= 1400 Then
                    GlobalY = GlobalY
                Else
                    If GlobalY < 100 And GlobalY > 0 Then
                        GlobalY = GlobalY + 1300
                    Else
                        If GlobalY < 1301 Then
                            GlobalY = 1301
                        Else
                            GlobalY = 1400
                        End If
                    End If
                End If
                ' Mid is 1-based, so this takes the text between the slashes, e.g. "1402/7/15"
                ' gives SlashPos1 4, SlashPos2 6 and Mid(Value, 6, 1) = "7".
                GlobalM = CInt(Val(Mid(Value, SlashPos1 + 2, SlashPos2 - SlashPos1 - 1)))
                If GlobalM >= 1 And GlobalM <= 12 Then
                    GlobalM = GlobalM
                Else
                    If GlobalM < 1 Then
                        GlobalM = 1
                    Else
                        GlobalM = 12
                    End If

                End If
                ' The day is clamped after the year and month so MaxDaysInMonth sees their final
                ' values; in the example, Right(Value, 2) gives "15".
                GlobalD = CInt(Val(Microsoft.VisualBasic.Right(Value, Value.Length - SlashPos2 - 1)))
                If GlobalD > 0 And GlobalD <= MaxDaysInMonth(GlobalY, GlobalM) Then
                    GlobalD = GlobalD
                Else
                    If GlobalD < 1 Then
                        GlobalD = 1
                    Else
                        GlobalD = MaxDaysInMonth(GlobalY, GlobalM)
                    End If
                End If
                CheckDateValues()
                ' A successful parse stops DatePicker_Load from replacing the value with today's
                ' date.
                V_Automatic_Date_Set = False
            Catch ex As Exception
                V_DateValue = backup
                Beep()
                V_Automatic_Date_Set = True
            End Try
        End Set
    End Property
    Function Has_Focus() As Boolean
        Return Me.Focused
    End Function

    Private Sub BDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BDown.Click
        ShowPopup()
    End Sub

    Function ShowPopup()
        Dim count As Integer
        Dim Popup As New PersianDatePickerForm
        Dim Left, Top As Integer
        Dim sourceCon As Object = Me.Parent
        ' Adds up the offsets of at most 16 ancestors; for a form, its border and title size is
        ' added as outer size minus client size, less 2.
        Do
            Left += sourceCon.left
            Top += sourceCon.Top
            count += 1
            If TypeOf (sourceCon) Is Form Then
                Left = Left + sourceCon.Width - sourceCon.ClientRectangle.Width - 2
                Top = Top + sourceCon.Height - sourceCon.ClientRectangle.Height - 2
            End If
            sourceCon = sourceCon.Parent
        Loop While sourceCon IsNot Nothing And count <= 15
        Left += Me.Left
        Top += Me.Height + Me.Top
        ' Only the vertical position is kept inside the primary screen's working area.
        If Top > Screen.PrimaryScreen.WorkingArea.Height - Popup.Height Then Top = Screen.PrimaryScreen.WorkingArea.Height - Popup.Height
        Popup.Left = Left
        Popup.Top = Top
        Popup.Width = Me.Width
        Popup.SetUC(Me)
        ' The grid is filled once shown: making its window moves the current cell to the first one.
        Popup.Show()
        Popup.StartOpen(GlobalY, GlobalM, GlobalD)
        Popup.TopMost = True
    End Function


    Private Sub DatePicker_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus

    End Sub
    Private Sub DatePicker_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If V_Automatic_Date_Set Then
            ' Today's Persian date goes through VDate, so it is clamped into 1301–1400 and shown
            ' in the box.
            Dim PC As New System.Globalization.PersianCalendar
            Dim DD As Date = Today.Date
            Dim D, M, Y As Integer
            Y = PC.GetYear(DD)
            M = PC.GetMonth(DD)
            D = PC.GetDayOfMonth(DD)
            VDate = CStr(Y) & "/" & CStr(M) & "/" & CStr(D)
        End If
    End Sub
    Private Sub TDate_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TDate.KeyDown

    End Sub
    Private Sub TDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TDate.KeyPress
        ' On Enter, the typed character is replaced with Chr(0) before the popup opens.
        If e.KeyChar = Chr(13) Then
            e.KeyChar = Chr(0)
            ShowPopup()
        End If
    End Sub

    Private Sub TDate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TDate.LostFocus
        ' Leaving the box commits the typed text, and unparsable text makes the VDate setter beep.
        VDate = TDate.Text
    End Sub

    Private Sub TDate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TDate.TextChanged

    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

End Class
