' When the form opens, it loads every bank row in T_MstGinko that has a URL. It then downloads
' that URL once for each non-empty keyword column and writes the Shift-JIS-decoded page to the
' console. Sub_GetRirituUrl fills an array of prStcValue2 rows, Form07_Load walks that array, and
' Sub_GetUrlReader makes each request. All three use prLib_PBMS, so frLib_DB must be called before
' the form loads. Errors are logged through prLib_PBMS instead of being raised.
Imports Cls.Lib_File
Imports Cls.Lib_Base
Imports Cls

Public Class Form07
    Private prLib_PBMS As Lib_PBMS

    Private Const CprFrmName As String = "Form07"

    ''' <summary>
    ''' Stores the library object used by every method here; none of them check it for Nothing.
    ''' </summary>
    Friend Sub frLib_DB(ByVal objValue As Lib_PBMS)
        prLib_PBMS = objValue
    End Sub

    ''' <summary>
    ''' Holds one row of T_MstGinko: StrData01 is GINKOID, StrData02 is URL, and StrData03 to
    ''' StrData07 are KEYWORD01 to KEYWORD05.
    ''' </summary>
    Private Structure prStcValue2
        Public StrData01 As String
        Public StrData02 As String
        Public StrData03 As String
        Public StrData04 As String
        Public StrData05 As String
        Public StrData06 As String
        Public StrData07 As String
    End Structure

    Private Sub Form07_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Dim intRowCnt As Integer = 0
            Dim stcTable() As prStcValue2 = Nothing
            Sub_GetRirituUrl(stcTable)
            ' The array stays Nothing when the query returns no rows or fails before the first
            ' row, so there is nothing to fetch.
            If stcTable Is Nothing Then
                Exit Sub
            End If
            ' Each row gives up to five requests, one per keyword slot, paired with ids 0001 to
            ' 0005; two rows give UBound 1 and at most ten fetches. Sub_GetUrlReader logs its own
            ' errors, so one failed URL does not stop the rest.
            For intRowCnt = 0 To UBound(stcTable)
                Sub_GetUrlReader(stcTable(intRowCnt).StrData01, stcTable(intRowCnt).StrData02, stcTable(intRowCnt).StrData03, "0001")
                Sub_GetUrlReader(stcTable(intRowCnt).StrData01, stcTable(intRowCnt).StrData02, stcTable(intRowCnt).StrData04, "0002")
                Sub_GetUrlReader(stcTable(intRowCnt).StrData01, stcTable(intRowCnt).StrData02, stcTable(intRowCnt).StrData05, "0003")
                Sub_GetUrlReader(stcTable(intRowCnt).StrData01, stcTable(intRowCnt).StrData02, stcTable(intRowCnt).StrData06, "0004")
                Sub_GetUrlReader(stcTable(intRowCnt).StrData01, stcTable(intRowCnt).StrData02, stcTable(intRowCnt).StrData07, "0005")
            Next
        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub

    Private Sub Sub_GetUrlReader(ByVal pStrGinkoId As String, ByVal pStrUrl As String, ByVal pStrKeyWord As String, ByVal pStrYokinId As String)
        Try
            ' A keyword that Fnc_LB_IsNull treats as empty skips the request, so a keyword only
            ' decides whether the page is fetched.
            If prLib_PBMS.Fnc_LB_IsNull(pStrKeyWord.ToString) = True Then
                Exit Sub
            End If

            ' The body is decoded as Shift-JIS whatever charset the server reports.
            Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("shift_jis")

            Dim req As System.Net.HttpWebRequest = CType(System.Net.HttpWebRequest.Create(pStrUrl), System.Net.HttpWebRequest)
            Dim res As System.Net.WebResponse = req.GetResponse()

            'データを受け取るためのStreamを取得する
            Dim resStrm As System.IO.Stream = res.GetResponseStream()

            '受信してStreamReaderを作成
            Dim sr As New System.IO.StreamReader(resStrm, enc)

            Dim strWebData As String = sr.ReadToEnd()
            While sr.Peek() > -1
                Console.WriteLine(sr.ReadLine())
            End While
            '閉じる
            sr.Close()
            resStrm.Close()

            Console.WriteLine(strWebData)
        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub

    Private Sub Sub_GetRirituUrl(ByRef prGinko() As prStcValue2)
        Dim rdReader As OleDb.OleDbDataReader = Nothing
        Try
            Dim intRowCnt As Integer = 0
            rdReader = prLib_PBMS.Fnc_LD_Select("SELECT * FROM T_MstGinko WHERE URL IS NOT NULL ORDER BY GINKOID")
            While (rdReader.Read())
                ' The array grows by one element per row and keeps earlier rows; if a read fails
                ' midway, the rows copied so far stay for the caller.
                ReDim Preserve prGinko(intRowCnt)
                prGinko(intRowCnt).StrData01 = prLib_PBMS.Fnc_LD_NullToStrSQL(rdReader("GINKOID"))
                prGinko(intRowCnt).StrData02 = prLib_PBMS.Fnc_LD_NullToStrSQL(rdReader("URL"))
                prGinko(intRowCnt).StrData03 = prLib_PBMS.Fnc_LD_NullToStrSQL(rdReader("KEYWORD01"))
                prGinko(intRowCnt).StrData04 = prLib_PBMS.Fnc_LD_NullToStrSQL(rdReader("KEYWORD02"))
                prGinko(intRowCnt).StrData05 = prLib_PBMS.Fnc_LD_NullToStrSQL(rdReader("KEYWORD03"))
                prGinko(intRowCnt).StrData06 = prLib_PBMS.Fnc_LD_NullToStrSQL(rdReader("KEYWORD04"))
                prGinko(intRowCnt).StrData07 = prLib_PBMS.Fnc_LD_NullToStrSQL(rdReader("KEYWORD05"))
                intRowCnt += 1
            End While
            rdReader.Close()
        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex, "")
        Finally
            ' Disposing here releases the reader even when the query or a read throws.
            If rdReader IsNot Nothing Then
                rdReader.Dispose()
            End If
            rdReader = Nothing
        End Try

    End Sub

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化処理を追加します。

    End Sub
End Class
