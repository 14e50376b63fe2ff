''' <summary>
''' Date entry control with separate year, month and day text boxes that share one helper object
''' created in the constructor. Each key press goes to that helper with a digit limit of 4 for the
''' year and 2 for month and day, except Enter, which is turned into a Tab so focus moves to the
''' next box. When a box loses focus, its text is zero-padded to that width. An empty box becomes
''' all zeros unless InputEscapeAllZero is set, in which case it stays empty. Failures are logged,
''' and key-press failures also show message E005.
''' </summary>
Public Class CtlYMD
    '***************************************************************
    '　機能　：　日付コントロール(年月日)
    '***************************************************************
    'ローカル変数
    Dim prLib_Base As Lib_Base

    ''' <summary>
    ''' 全てゼロならエスケープする
    ''' </summary>
    Private _InputEscapeAllZero As Boolean
    ''' <summary>
    ''' Read only by the LostFocus handlers: True keeps an empty box empty instead of filling it
    ''' with zeros.
    ''' </summary>
    Public Property InputEscapeAllZero() As Boolean
        Get
            Return _InputEscapeAllZero
        End Get
        Set(ByVal value As Boolean)
            _InputEscapeAllZero = value
        End Set
    End Property

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        prLib_Base = New Lib_Base
        YearLabel.Text = My.Resources.Lbl_Yer
        MonthLabel.Text = My.Resources.Lbl_Month
        DayLabel.Text = My.Resources.Lbl_Day
    End Sub
#Region "KeyPress"
    Private Sub TxtYYYY_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtYYYY.KeyPress
        Try
            If e.KeyChar = Chr(13) Then
                ' Enter is replaced by a Tab keystroke so focus advances to the next box, and the
                ' Enter key itself is left unhandled.
                SendKeys.Send("{TAB}")
                e.Handled = False
                Exit Sub
            Else
                ' The limit 4 matches the four-digit width applied on focus loss.
                prLib_Base.Fnc_LB_NumInputPress(Me.TxtYYYY, e, 4)
            End If

        Catch ex As Exception
            prLib_Base.Sub_LM_Message("E005", "", "")
            prLib_Base.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub

    Private Sub TxtMM_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtMM.KeyPress
        If e.KeyChar = Chr(13) Then
            SendKeys.Send("{TAB}")
            e.Handled = False
            Exit Sub
        Else
            Try
                prLib_Base.Fnc_LB_NumInputPress(Me.TxtMM, e, 2)
            Catch ex As Exception
                prLib_Base.Sub_LM_Message("E005", "", "")
                prLib_Base.Sub_LF_LogOutPut(ex, "")
            End Try
        End If

    End Sub


    Private Sub TxtDD_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDD.KeyPress

        If e.KeyChar = Chr(13) Then
            SendKeys.Send("{TAB}")
            e.Handled = False
            Exit Sub
        Else
            Try
                prLib_Base.Fnc_LB_NumInputPress(Me.TxtDD, e, 2)
            Catch ex As Exception
                prLib_Base.Sub_LM_Message("E005", "", "")
                prLib_Base.Sub_LF_LogOutPut(ex, "")
            End Try
        End If

    End Sub

#Region "LostFocus"
    Private Sub TxtYYYY_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtYYYY.LostFocus
        Try
            If TxtYYYY.Text = "" And Me.InputEscapeAllZero = True Then
                Exit Sub
            ElseIf TxtYYYY.Text = "" Then
                TxtYYYY.Text = "0000"
            End If
            ' For example "7" becomes 7 and then "0007"; non-numeric text makes CInt throw, so the
            ' text is left as typed and only the error is logged.
            TxtYYYY.Text = Format(CInt(TxtYYYY.Text), "0000")
        Catch ex As Exception
            prLib_Base.Sub_LF_LogOutPut(ex, "")
        End Try

    End Sub

    Private Sub TxtMM_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtMM.LostFocus
        Try
            If TxtMM.Text = "" And Me.InputEscapeAllZero = True Then
                Exit Sub
            ElseIf TxtMM.Text = "" Then
                TxtMM.Text = "00"
            End If
            ' For example "3" becomes "03", and an empty box reaches here as "00" and stays "00".
            TxtMM.Text = Format(CInt(TxtMM.Text), "00")
        Catch ex As Exception
            prLib_Base.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub

    Private Sub TxtDD_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtDD.LostFocus
        Try
            'イベントがDDにある場合は全ゼロエスケープを考慮する
            If TxtDD.Text = "" And Me.InputEscapeAllZero = True Then
                Exit Sub
            ElseIf TxtDD.Text = "" Then
                TxtDD.Text = "00"
            End If
            TxtDD.Text = Format(CInt(TxtDD.Text), "00")
        Catch ex As Exception
            prLib_Base.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub

#End Region
#End Region

End Class
