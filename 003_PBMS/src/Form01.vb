Imports System.Data.OleDb

''' <summary>
''' メイン画面: opens each screen with the program's Lib_PBMS, lists the due deposits on start when
''' Popup is ON, sets the database password and optimises the database.
''' </summary>
Public Class Form01

#Region "変数"
    ''' <summary>
    ''' Given through frLib_DB, and every handler here uses it.
    ''' </summary>
    Private prLib_PBMS As Lib_PBMS

    ''' <summary>Pbms.ini の Password (ON/OFF)</summary>
    Public Property PpStrPasswordFlg As String = ""

    ''' <summary>Pbms.ini の Popup (ON/OFF)</summary>
    Public Property PpStrPopUpFlg As String = ""

    Friend Sub frLib_DB(ByVal objValue As Lib_PBMS)
        prLib_PBMS = objValue
    End Sub
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    '#####################################################################
    '機能：満期データがあれば満期モードの検索画面を表示する
    '#####################################################################
    Private Sub Form01_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        Dim dr As OleDbDataReader = Nothing
        Try
            ' The list runs only when PpStrPopUpFlg equals Mdl_Main.grCStrChekOn, so the property
            ' must be set before the form is first shown.
            If Not Mdl_Main.grCStrChekOn.Equals(PpStrPopUpFlg) Then Exit Sub

            ' objData stays Nothing until a row arrives, and ReDim Preserve grows it by one per
            ' row; three rows give indexes 0 to 2.
            Dim objData() As Cls.Lib_DB.grObjValue1 = Nothing
            Dim intCnt As Integer = 0
            dr = prLib_PBMS.Fnc_LD_Select(New S_DatPassBook().Fnc_SQLGetDatPassBook())
            While dr.Read()
                ReDim Preserve objData(intCnt)
                ' Each of the four columns goes through Fnc_LD_NullToStrSQL before it is stored.
                objData(intCnt).StrData01 = prLib_PBMS.Fnc_LD_NullToStrSQL(dr("SHIMEI"))
                objData(intCnt).StrData02 = prLib_PBMS.Fnc_LD_NullToStrSQL(dr("GINKO"))
                objData(intCnt).StrData03 = prLib_PBMS.Fnc_LD_NullToStrSQL(dr("YOKINYMD"))
                objData(intCnt).StrData04 = prLib_PBMS.Fnc_LD_NullToStrSQL(dr("BIKOU"))
                intCnt += 1
            End While
            ' The reader is closed before Form04 opens, and Finally disposes it again, which also
            ' covers the error path.
            dr.Close()
            ' No rows means no popup.
            If objData Is Nothing Then Exit Sub

            ' Form04 opens in the grcStrFormMankiFlg mode with the rows read above, and Using
            ' disposes it after ShowDialog returns.
            Using objForm04 As New Form04
                objForm04.frLib_DB(prLib_PBMS)
                objForm04.PpStrFormModeFlg = Lib_PBMS.grcStrFormMankiFlg
                objForm04.PpObjInputData = objData
                objForm04.ShowDialog()
            End Using
        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex, "")
        Finally
            If dr IsNot Nothing Then dr.Dispose()
        End Try
    End Sub

#Region "画面表示"
    ''' <summary>
    ''' Each of the four buttons makes its screen, hands it the same Lib_PBMS and shows it through
    ''' Sub_ShowForm.
    ''' </summary>
    Private Sub Btn_Enter01_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Enter01.Click
        Dim objForm As New Form03
        objForm.frLib_DB(prLib_PBMS)
        Sub_ShowForm(objForm)
    End Sub

    Private Sub Btn_Enter02_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Enter02.Click
        Dim objForm As New Form05
        objForm.frLib_DB(prLib_PBMS)
        Sub_ShowForm(objForm)
    End Sub

    Private Sub Btn_Enter03_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Enter03.Click
        Dim objForm As New Form06
        objForm.frLib_DB(prLib_PBMS)
        Sub_ShowForm(objForm)
    End Sub

    Private Sub Btn_Enter04_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Enter04.Click
        Dim objForm As New Form07
        objForm.frLib_DB(prLib_PBMS)
        Sub_ShowForm(objForm)
    End Sub

    ''' <summary>Shows a screen modally, then disposes it; errors are logged.</summary>
    Private Sub Sub_ShowForm(ByVal objForm As Form)
        Try
            objForm.ShowDialog()
        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex, "")
        Finally
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here,
            ' also after an error.
            objForm.Dispose()
        End Try
    End Sub
#End Region

    '#####################################################################
    '機能：パスワード設定 (新規パスワードを２回入力し、次回起動から入力を求める)
    '#####################################################################
    Private Sub Btn_Enter05_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Enter05.Click
        Try
            Using objForm As New Form02
                objForm.PpLib_DB = prLib_PBMS
                ' Form02 runs in input mode 1; a PpErrFlg of 0 after it closes counts as success.
                objForm.PpInputChekFlg = 1
                objForm.ShowDialog()
                If objForm.PpErrFlg = 0 Then
                    ' Password in section DB is set to the ON value in the ini file under the
                    ' app-data path, and the property is updated so this session matches the file.
                    prLib_PBMS.Fnc_LF_WritePrivateProfileString("DB", "Password", Mdl_Main.grCStrChekOn, prLib_PBMS.Fnc_LF_GetAppDataPath(False) & Mdl_Main.grCIniName)
                    PpStrPasswordFlg = Mdl_Main.grCStrChekOn
                End If
            End Using
        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub

    '#####################################################################
    '機能：データベースの最適化 (削除済みの行を除いて仮テーブルへ移し、DbOptimaiz.exe で圧縮して戻す)
    '#####################################################################
    Private Sub Btn_Enter06_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Enter06.Click
        Try
            ' Nothing happens unless the PMQ002 question is answered Yes.
            If prLib_PBMS.Fnc_LM_Message("PMQ002") <> MsgBoxResult.Yes Then Exit Sub
            ' The order is delete step, compaction, then insert step; a failed delete step is
            ' rolled back and stops before the compaction.
            If Not Fnc_DbOptimiz_Step(False) Then Exit Sub
            prLib_PBMS.Fnc_LD_DbOptimiz(prLib_PBMS.PpObjDbConnPara)
            ' The insert step's result only decides its own commit or rollback inside
            ' Fnc_DbOptimiz_Step.
            Fnc_DbOptimiz_Step(True)
        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub

    ''' <summary>Sub_DbOptimiz_Delete (flag 0) or Sub_DbOptimiz_Insert on one command, in one transaction.</summary>
    Private Function Fnc_DbOptimiz_Step(ByVal pBlnInsert As Boolean) As Boolean
        ' The command and its transaction both come from PpObjDbConnPara.OleConn, which must
        ' already be open.
        Dim objCmd As OleDbCommand = prLib_PBMS.PpObjDbConnPara.OleConn.CreateCommand()
        objCmd.Transaction = prLib_PBMS.PpObjDbConnPara.OleConn.BeginTransaction()
        If pBlnInsert Then
            Fnc_DbOptimiz_Step = prLib_PBMS.Sub_DbOptimiz_Insert(objCmd)
        Else
            Fnc_DbOptimiz_Step = prLib_PBMS.Sub_DbOptimiz_Delete(objCmd, 0)
        End If
        ' The result is set by assigning to the function name: True commits and False rolls back;
        ' an exception from either step goes up to Btn_Enter06_Click, which logs it.
        If Fnc_DbOptimiz_Step Then objCmd.Transaction.Commit() Else objCmd.Transaction.Rollback()
        objCmd.Dispose()
    End Function

End Class
