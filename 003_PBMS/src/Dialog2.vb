Imports System.Globalization

''' <summary>
''' 日付選択ダイアログ: opens on InputParam ("yyyy/MM/dd"); OutputParam holds the chosen date in the
''' same layout, or "" when the dialog is closed without one.
''' </summary>
Public Class Dialog2

    ''' <summary>
    ''' Load uses this layout to parse and the OK handler uses it to format, both with the invariant
    ''' culture, so the separator is "/" whatever the user's culture is.
    ''' </summary>
    Private Const CprDateFormat As String = "yyyy/MM/dd"

    Private prLib_PBMS As Lib_PBMS

    Public InputParam As String = ""
    Public OutputParam As String = ""

    ''' <summary>
    ''' Must be called before the dialog is shown, because Load logs through prLib_PBMS.
    ''' </summary>
    Friend Sub frLib_DB(ByVal objValue As Lib_PBMS)
        prLib_PBMS = objValue
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Dialog2_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            ' Cleared on load, so a dialog closed without either button leaves "".
            OutputParam = ""
            ' An InputParam not in yyyy/MM/dd, such as "", throws here; the error is logged and
            ' the calendar keeps its default date.
            MonthCalendar1.SetDate(DateTime.ParseExact(InputParam, CprDateFormat, CultureInfo.InvariantCulture))
        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex, InputParam)
        End Try
    End Sub

    ''' <summary>
    ''' Because DateSelected is handled too, a click on a day accepts it at once; with a range
    ''' selected, only its first day is returned.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click, MonthCalendar1.DateSelected
        OutputParam = MonthCalendar1.SelectionStart.ToString(CprDateFormat, CultureInfo.InvariantCulture)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        OutputParam = ""
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
