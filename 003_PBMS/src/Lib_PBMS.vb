' Extends the shared database library with the PBMS settings, a lookup that fills a combo box from
' typed text, a two-phase table rebuild and the PBMS message texts. The constructor sets the
' application name, database file name and user before any other call reads them. The lookup opens
' a search dialog when the text holds a question mark, and otherwise scans the given value list
' itself. Sub_DbOptimiz_Delete moves the savings and history tables into their _TEMP copies and
' Sub_DbOptimiz_Insert copies them back, so the second only has rows to restore after the first
' has run.
Option Explicit On

Imports Cls

Imports System.Drawing

''' <summary>
''' PBMSライブラリ
''' </summary>
''' <remarks></remarks>
Public Class Lib_PBMS
    Inherits Cls.Lib_DB

    ''' <summary>
    ''' Mode flag passed to the search form when a typed search opens it.
    ''' </summary>
    Public Const grcStrFormSerchFlg As String = "0"                         '来店サーチモード
    Public Const grcStrFormMankiFlg As String = "A"                         '満期リサーチモード

#Region "大域変数　-----------------------------------------------------------------------"
    '共通--
    Public grStrUserId As String = ""                                       'ユーザID

#End Region

#Region "プロパティー　-----------------------------------------------------------------------"
    ''' <summary>
    ''' Connection arguments handed to the base library; the constructor sets only the database file
    ''' name, and Mdl_Main builds the default database path from it.
    ''' </summary>
    Private prObjDbConnPara As grObjDbConn_Para                         'DB接続用引数
    '******************************************************************************
    'Property : DB接続用引数
    'Disc:
    '******************************************************************************
    Public Property PpObjDbConnPara() As grObjDbConn_Para
        Get
            Return prObjDbConnPara
        End Get
        Set(ByVal value As grObjDbConn_Para)
            prObjDbConnPara = value
        End Set
    End Property

#End Region

#Region "コンストラクタ-関連　-----------------------------------------------------------------------"
    ''' <summary>
    ''' Runs before anything reads these names: the message title copies the application name, and
    ''' the user ID is the login name of the user running the process.
    ''' </summary>
    Public Sub New()
        grStrApricationName = "PBMS"
        prObjDbConnPara.StrMdbName = "Bankdat.mdb"
        grStrMessageTitleName = grStrApricationName
        grStrUserId = Environment.UserName
    End Sub
#End Region

#Region "来留見　一覧サーチ　-----------------------------------------------------------------------"
    ''' <summary>
    ''' Fills the combo box from what was typed in the text box. StrConv to wide form turns a
    ''' half-width ? into ？, so either form anywhere in the text opens the search dialog. Any other
    ''' text is looked up in pObjData by Fnc_LB_GetData, and the combo box keeps its text when
    ''' nothing matches. Errors are logged, not raised.
    ''' </summary>
    Public Sub Sub_LB_GetSerchData(ByRef pObjInputText As TextBox, _
                                   ByRef pObjInputCbox As ComboBox, _
                                   ByRef pObjForm As Form04, _
                                   ByVal pObjData As Cls.Lib_DB.grObjValue1())
        Try
            Dim strNumber As String = ""
            If InStr(StrConv(pObjInputText.Text, vbWide), "？") Then
                ' A Tag that is set ("1" while the search form is open) stops the search; Nothing
                ' or an empty Tag lets it run.
                If Not Fnc_LB_IsNull(pObjInputText.Tag) Then
                    Exit Sub
                End If

                pObjForm.PpStrInputParam = pObjInputText.Text
                pObjForm.PpObjInputData = pObjData
                pObjForm.PpStrFormModeFlg = grcStrFormSerchFlg
                ' The Tag is set while the dialog is open, so the check above stops a second
                ' search then, and is cleared once it has closed.
                pObjInputText.Tag = "1"
                pObjForm.ShowDialog()
                pObjInputText.Tag = ""

                ' The combo box changes only when the dialog's OutputParam is not null by
                ' Fnc_LB_IsNull, so closing the dialog without a result keeps the current text.
                If Not Fnc_LB_IsNull(pObjForm.OutputParam.ToString()) Then
                    pObjInputCbox.Text = pObjForm.OutputParam
                End If

            ElseIf Fnc_LB_GetData(pObjData, pObjInputText.Text, strNumber) Then

                pObjInputCbox.Text = strNumber

            End If
        Catch ex As Exception
            Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Returns True and sets pStrNumber to StrData01 of the first element whose StrData02 contains
    ''' pStrGetData. Example: for elements ("01","Main branch") and ("02","North branch"), the text
    ''' "North" gives "02", and "branch" gives "01" because the scan stops at the first hit. An
    ''' empty array gives False without looping. An empty search text matches the first element with
    ''' a non-empty StrData02, because InStr returns the start position for an empty search string.
    ''' </summary>
    Private Function Fnc_LB_GetData(ByVal pObjData As Cls.Lib_DB.grObjValue1(), _
                                    ByVal pStrGetData As String, _
                                    ByRef pStrNumber As String) As Boolean
        Try
            Fnc_LB_GetData = False

            For intCount As Integer = 0 To UBound(pObjData)

                If InStr(pObjData(intCount).StrData02, pStrGetData) Then

                    pStrNumber = pObjData(intCount).StrData01
                    Fnc_LB_GetData = True
                    Exit For
                End If

            Next

        Catch ex As Exception
            ' An exception here, such as from a null array, is logged and leaves the False result
            ' set above.
            Sub_LF_LogOutPut(ex, "")
        End Try
    End Function
#End Region

#Region "DBセキュリティー処理-関連　-----------------------------------------------------------------------"
    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="pOleCmd"></param>
    ''' <param name="pIntDelFlg">１　すぐに削除　０　仮テーブルに移して移動処理後に削除</param>
    ''' <returns>
    ''' </returns>
    ''' <remarks></remarks>
    Public Function Sub_DbOptimiz_Delete(ByRef pOleCmd As OleDb.OleDbCommand, ByVal pIntDelFlg As Integer) As Boolean
        ' Rebuilds both tables through their _TEMP copies. With pIntDelFlg 0, rows flagged
        ' SAKUJYOFLG='1' are deleted from both tables first. With any other value that step is
        ' skipped and flagged rows are copied with the rest. Each later step runs only when the
        ' previous one returned True, so the first step that returns False stops the chain.
        Dim objT_DatKinri As New S_DatKinri()
        Dim objT_DatPassBook As New S_DatPassBook()
        Try

            If pIntDelFlg = 0 Then
                ' With flag 0 the result starts from this delete, so a failure here skips every
                ' step below.
                Sub_DbOptimiz_Delete = Fnc_LD_DbExecute(Fnc_LD_SQLDeleteWhere(" T_DatPassBook ", " T_DatPassBook.SAKUJYOFLG ='1'"), pOleCmd)
                '履歴データの削除
                If Sub_DbOptimiz_Delete Then
                    Sub_DbOptimiz_Delete = Fnc_LD_DbExecute(Fnc_LD_SQLDeleteWhere("T_DatKinri", " T_DatKinri.SAKUJYOFLG='1'"), pOleCmd)
                End If
            End If
            '貯金データの移動
            If Sub_DbOptimiz_Delete Or pIntDelFlg <> 0 Then
                ' The source tables are emptied below only after both copies have succeeded, so a
                ' failed copy leaves the originals in place.
                Sub_DbOptimiz_Delete = Fnc_LD_DbExecute(objT_DatPassBook.Fnc_SQLCopyInsert("T_DatPassBook", "T_DatPassBook_TEMP"), pOleCmd)
            End If

            '過去データ変更テーブルの移動
            If Sub_DbOptimiz_Delete Then
                Sub_DbOptimiz_Delete = Fnc_LD_DbExecute(objT_DatKinri.Fnc_SQLCopyInsert("T_DatKinri", "T_DatKinri_TEMP"), pOleCmd)
            End If


            If Sub_DbOptimiz_Delete Then
                ' Called with an empty condition, unlike the flagged deletes above;
                ' Sub_DbOptimiz_Insert later copies the _TEMP rows back into these tables.
                Sub_DbOptimiz_Delete = Fnc_LD_DbExecute(Fnc_LD_SQLDeleteWhere("T_DatPassBook", ""), pOleCmd)
            End If

            '過去データ変更テーブルの削除
            If Sub_DbOptimiz_Delete Then
                Sub_DbOptimiz_Delete = Fnc_LD_DbExecute(Fnc_LD_SQLDeleteWhere("T_DatKinri", ""), pOleCmd)
            End If

        Catch ex As Exception
            Sub_LF_LogOutPut(ex, "")
        End Try

    End Function

    ''' <summary>
    ''' Second phase: copies both _TEMP tables back into the live tables, then clears the _TEMP
    ''' tables, stopping at the first step that returns False. It only restores what
    ''' Sub_DbOptimiz_Delete copied out.
    ''' </summary>
    Public Function Sub_DbOptimiz_Insert(ByRef pOleCmd As OleDb.OleDbCommand) As Boolean
        Dim objT_DatKinri As New S_DatKinri()
        Dim objT_DatPassBook As New S_DatPassBook()
        Try


            Sub_DbOptimiz_Insert = Fnc_LD_DbExecute(objT_DatPassBook.Fnc_SQLCopyInsert("T_DatPassBook_TEMP", "T_DatPassBook"), pOleCmd)

            '過去データ変更テーブルの移動
            If Sub_DbOptimiz_Insert Then
                Sub_DbOptimiz_Insert = Fnc_LD_DbExecute(objT_DatKinri.Fnc_SQLCopyInsert("T_DatKinri_TEMP", "T_DatKinri"), pOleCmd)
            End If


            '馴染みテーブルの削除
            If Sub_DbOptimiz_Insert Then
                ' The _TEMP tables are cleared only after both restores succeed, so a failed
                ' restore keeps the copied rows.
                Sub_DbOptimiz_Insert = Fnc_LD_DbExecute(Fnc_LD_SQLDeleteWhere("T_DatPassBook_TEMP", ""), pOleCmd)
            End If

            '過去データ変更テーブルの削除
            If Sub_DbOptimiz_Insert Then
                Sub_DbOptimiz_Insert = Fnc_LD_DbExecute(Fnc_LD_SQLDeleteWhere("T_DatKinri_TEMP", ""), pOleCmd)
            End If

        Catch ex As Exception
            Sub_LF_LogOutPut(ex, "")
        End Try

    End Function
#End Region

#Region "メッセージー関連　-----------------------------------------------------------------------"
    ''' <summary>
    ''' Looks up PBMS message codes (PME, PMM, PMQ) in the project resources and passes every other
    ''' code to the base library. Example: "PMM004" returns MESSAGE_PMM004, while "E009" falls to
    ''' Case Else. Any exception returns the empty string set first.
    ''' </summary>
    Public Overrides Function Fnc_LM_Err(ByVal pStrErrNo As String) As String
        Fnc_LM_Err = ""

        Try
            Dim strMessage As String = ""
            Select Case pStrErrNo

                Case "PME001"
                    strMessage = My.Resources.MESSAGE_PME001

                Case "PME002"
                    strMessage = My.Resources.MESSAGE_PME002

                Case "PME003"
                    strMessage = My.Resources.MESSAGE_PME003

                Case "E999"
                    ' E999 keeps the base text but puts the application name, set to PBMS in the
                    ' constructor, on a line before it.
                    strMessage = grStrApricationName & vbCrLf & MyBase.Fnc_LM_Err("E999")
                Case "PMM001"
                    strMessage = My.Resources.MESSAGE_PMM001
                Case "PMM002"
                    strMessage = My.Resources.MESSAGE_PMM002
                Case "PMM003"
                    strMessage = My.Resources.MESSAGE_PMM003
                Case "PMM004"
                    strMessage = My.Resources.MESSAGE_PMM004
                Case "PMM005"
                    strMessage = My.Resources.MESSAGE_PMM005
                Case "PMM006"
                    strMessage = My.Resources.MESSAGE_PMM006
                Case "PMM007"
                    strMessage = My.Resources.MESSAGE_PMM007
                Case "PMM008"
                    strMessage = My.Resources.MESSAGE_PMM008
                Case "PMM009"
                    strMessage = My.Resources.MESSAGE_PMM009
                Case "PMM010"
                    strMessage = My.Resources.MESSAGE_PMM010

                Case "PMQ001"
                    strMessage = My.Resources.MESSAGE_PMQ001
                Case "PMQ002"
                    strMessage = My.Resources.MESSAGE_PMQ002
                Case "PMQ003"
                    strMessage = My.Resources.MESSAGE_PMQ003
                Case "PMQ004"
                    strMessage = My.Resources.MESSAGE_PMQ004
                Case "PMQ005"
                    strMessage = My.Resources.MESSAGE_PMQ005
                Case "PMQ006"
                    strMessage = My.Resources.MESSAGE_PMQ006

                Case Else
                    strMessage = MyBase.Fnc_LM_Err(pStrErrNo)

            End Select

            Return strMessage
        Catch ex As Exception

        End Try

    End Function

#End Region

End Class
