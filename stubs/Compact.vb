' Stand-ins for the COM engines that compact an Access file (Windows only): JRO.JetEngine and DAO's
' DBEngine. Both compact for real: SQLite's VACUUM INTO writes the compacted copy of the source file
' to the destination, which must not exist yet.
Imports System.IO
Imports System.Data.OleDb

Namespace JRO

    Public Class JetEngine
        ''' <summary>Compacts the file of SourceConnection into the file of Destconnection, which gets
        ''' the destination's Jet OLEDB:Database Password (none when it names none).</summary>
        Public Sub CompactDatabase(ByVal SourceConnection As String, ByVal Destconnection As String)
            Dim objDest As New OleDbConnectionStringBuilder With {.ConnectionString = Destconnection}
            Dim strDestPassword As String = CStr(objDest("Jet OLEDB:Database Password"))
            Dim strSourcePassword As String = OleDbConnection.CompactInto(SourceConnection, objDest.DataSource)
            objDest("Jet OLEDB:Database Password") = strSourcePassword
            Using objConn As New OleDbConnection(objDest.ConnectionString)
                objConn.Open()
                objConn.ChangePassword(If(String.IsNullOrEmpty(strDestPassword), Nothing, strDestPassword), strSourcePassword)
            End Using
        End Sub
    End Class

End Namespace

Namespace Microsoft.Office.Interop.Access.Dao

    Public Enum DatabaseTypeEnum
        dbVersion120 = 128
    End Enum

    Public Interface _DBEngine
        Sub CompactDatabase(ByVal SrcName As String, ByVal DstName As String, Optional ByVal DstLocale As Object = Nothing,
                            Optional ByVal Options As Object = Nothing, Optional ByVal SrcLocale As Object = Nothing)
    End Interface

    Public Class DBEngineClass
        Implements _DBEngine

        ''' <summary>Compacts SrcName into DstName; SrcLocale may carry the source's ";pwd=...", which the
        ''' copy keeps.</summary>
        Public Sub CompactDatabase(ByVal SrcName As String, ByVal DstName As String, Optional ByVal DstLocale As Object = Nothing,
                                   Optional ByVal Options As Object = Nothing, Optional ByVal SrcLocale As Object = Nothing) Implements _DBEngine.CompactDatabase
            Dim strPassword As String = ""
            Dim strLocale As String = TryCast(SrcLocale, String)
            If strLocale IsNot Nothing AndAlso strLocale.IndexOf(";pwd=", StringComparison.OrdinalIgnoreCase) >= 0 Then
                strPassword = strLocale.Substring(strLocale.IndexOf(";pwd=", StringComparison.OrdinalIgnoreCase) + 5)
            End If
            OleDbConnection.CompactInto("Data Source=" & SrcName & ";Jet OLEDB:Database Password=" & strPassword, DstName)
        End Sub
    End Class

End Namespace
