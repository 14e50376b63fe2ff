' Stand-in for the Jet/ACE OLE DB provider behind System.Data.OleDb (Windows only; Mono's classes
' throw PlatformNotSupportedException): the members the program calls, doing the work on the
' database file through SQLite (Mono.Data.Sqlite). Jet's LEFT(x, n) and a bare INDEX column are
' translated here; "ALTER DATABASE PASSWORD new old" keeps the password in the file's MSysPassword
' table, and Open refuses a password that is not the file's own.
Imports System.IO
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable

        Private ReadOnly prStrConnectionString As String
        Friend prSqlite As SqliteConnection

        Public Sub New(ByVal connectionString As String)
            prStrConnectionString = connectionString
        End Sub

        ''' <summary>
        ''' The Provider keyword is ignored here, while the real class fails when the connection
        ''' string names no provider.
        ''' </summary>
        Public Sub Open()
            Dim objBuilder As New OleDbConnectionStringBuilder With {.ConnectionString = prStrConnectionString}
            Dim strPath As String = objBuilder.DataSource
            If Path.DirectorySeparatorChar = "/"c Then strPath = strPath.Replace("\"c, "/"c)
            If Not File.Exists(strPath) Then
                ' The real provider reports a missing file as an OleDbException; this stub throws
                ' InvalidOperationException.
                Throw New InvalidOperationException("Could not find file '" & strPath & "'.")
            End If
            Dim objSqlite As New SqliteConnection("Data Source=" & strPath)
            objSqlite.Open()
            prSqlite = objSqlite
            Dim strPassword As String = DatabasePassword()
            If strPassword IsNot Nothing AndAlso strPassword <> CStr(objBuilder("Jet OLEDB:Database Password")) Then
                Close()
                ' The real provider reports a wrong password as an OleDbException; here it is an
                ' InvalidOperationException.
                Throw New InvalidOperationException("Not a valid password.")
            End If
        End Sub

        Public Sub Close()
            If prSqlite IsNot Nothing Then
                prSqlite.Dispose()
                prSqlite = Nothing
            End If
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        Public Function CreateCommand() As OleDbCommand
            Return New OleDbCommand(Nothing, Me)
        End Function

        Public Function BeginTransaction() As OleDbTransaction
            Return New OleDbTransaction(prSqlite.BeginTransaction())
        End Function

        ''' <summary>The file's password, or Nothing when it has none.</summary>
        Private Function DatabasePassword() As String
            Using objCmd As New SqliteCommand("SELECT PWD FROM MSysPassword WHERE EXISTS (SELECT 1 FROM sqlite_master WHERE name = 'MSysPassword')", prSqlite)
                Try
                    Dim objValue As Object = objCmd.ExecuteScalar()
                    Return If(objValue Is Nothing OrElse IsDBNull(objValue), Nothing, CStr(objValue))
                Catch ex As SqliteException
                    Return Nothing
                End Try
            End Using
        End Function

        ''' <summary>Opens the source (its file and password checked as by Open) and writes a compacted
        ''' copy to pStrDestPath, which must not exist; returns the source's password.</summary>
        Friend Shared Function CompactInto(ByVal pStrSourceConnection As String, ByVal pStrDestPath As String) As String
            Dim strDest As String = If(Path.DirectorySeparatorChar = "/"c, pStrDestPath.Replace("\"c, "/"c), pStrDestPath)
            If File.Exists(strDest) Then Throw New InvalidOperationException("Database '" & strDest & "' already exists.")
            Using objSource As New OleDbConnection(pStrSourceConnection)
                objSource.Open()
                Using objCmd As New SqliteCommand("VACUUM INTO @dest", objSource.prSqlite)
                    objCmd.Parameters.AddWithValue("@dest", strDest)
                    objCmd.ExecuteNonQuery()
                End Using
                Return objSource.DatabasePassword()
            End Using
        End Function

        ''' <summary>ALTER DATABASE PASSWORD: the old password must be the file's own (NULL for none).</summary>
        Friend Sub ChangePassword(ByVal pStrNew As String, ByVal pStrOld As String)
            If DatabasePassword() <> pStrOld Then Throw New InvalidOperationException("Not a valid password.")
            Using objCmd As New SqliteCommand("CREATE TABLE IF NOT EXISTS MSysPassword (PWD TEXT); DELETE FROM MSysPassword;", prSqlite)
                objCmd.ExecuteNonQuery()
            End Using
            If pStrNew IsNot Nothing Then
                Using objCmd As New SqliteCommand("INSERT INTO MSysPassword (PWD) VALUES (@pwd)", prSqlite)
                    objCmd.Parameters.AddWithValue("@pwd", pStrNew)
                    objCmd.ExecuteNonQuery()
                End Using
            End If
        End Sub

    End Class

    Public Class OleDbTransaction
        Friend ReadOnly prSqlite As SqliteTransaction

        Friend Sub New(ByVal pObjTransaction As SqliteTransaction)
            prSqlite = pObjTransaction
        End Sub

        Public Sub Commit()
            prSqlite.Commit()
        End Sub

        Public Sub Rollback()
            prSqlite.Rollback()
        End Sub
    End Class

    Public Class OleDbCommand
        Implements IDisposable

        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        Public Property Transaction As OleDbTransaction

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        Public Function ExecuteNonQuery() As Integer
            Dim objPassword As Match = Regex.Match(CommandText, "^\s*ALTER\s+DATABASE\s+PASSWORD\s+(\S+)\s+(\S+)\s*;?\s*$", RegexOptions.IgnoreCase)
            If objPassword.Success Then
                Connection.ChangePassword(PasswordValue(objPassword.Groups(1).Value), PasswordValue(objPassword.Groups(2).Value))
                Return 0
            End If
            Using objCmd As SqliteCommand = SqliteCommandOf()
                Return objCmd.ExecuteNonQuery()
            End Using
        End Function

        ''' <summary>All rows are read at once, so the reader outlives this command.</summary>
        Public Function ExecuteReader() As OleDbDataReader
            Using objCmd As SqliteCommand = SqliteCommandOf(), objReader As SqliteDataReader = objCmd.ExecuteReader()
                Return New OleDbDataReader(objReader)
            End Using
        End Function

        ''' <summary>
        ''' This does nothing here, while the real command releases its resources.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        Private Function SqliteCommandOf() As SqliteCommand
            Dim objCmd As New SqliteCommand(JetToSqlite(CommandText), Connection.prSqlite)
            If Transaction IsNot Nothing Then objCmd.Transaction = Transaction.prSqlite
            Return objCmd
        End Function

        Private Shared Function PasswordValue(ByVal pStrValue As String) As String
            pStrValue = pStrValue.Trim("["c, "]"c)
            Return If(String.Equals(pStrValue, "NULL", StringComparison.OrdinalIgnoreCase), Nothing, pStrValue)
        End Function

        ''' <summary>Jet's LEFT(x, n) becomes substr(x, 1, n) and a bare INDEX becomes [INDEX].</summary>
        Friend Shared Function JetToSqlite(ByVal pStrSql As String) As String
            pStrSql = Regex.Replace(pStrSql, "\bLEFT\s*\(([^,()]+),([^()]+)\)", "substr($1, 1, $2)", RegexOptions.IgnoreCase)
            Return Regex.Replace(pStrSql, "(?<![\[\w])INDEX(?![\]\w])", "[INDEX]", RegexOptions.IgnoreCase)
        End Function

    End Class

    Public Class OleDbDataReader
        Implements IDisposable

        Private ReadOnly prStrNames As New List(Of String)
        Private ReadOnly prObjRows As New List(Of Object())
        Private prIntRow As Integer = -1

        Friend Sub New(ByVal pObjReader As SqliteDataReader)
            For intCol As Integer = 0 To pObjReader.FieldCount - 1
                prStrNames.Add(pObjReader.GetName(intCol))
            Next
            While pObjReader.Read()
                Dim objValues(pObjReader.FieldCount - 1) As Object
                pObjReader.GetValues(objValues)
                prObjRows.Add(objValues)
            End While
        End Sub

        Friend Sub New(ByVal pStrNames As String(), ByVal pObjRows As List(Of Object()))
            prStrNames.AddRange(pStrNames)
            prObjRows = pObjRows
        End Sub

        Public Function Read() As Boolean
            prIntRow += 1
            Return prIntRow < prObjRows.Count
        End Function

        Public ReadOnly Property FieldCount As Integer
            Get
                Return prStrNames.Count
            End Get
        End Property

        Public Function GetName(ByVal ordinal As Integer) As String
            Return prStrNames(ordinal)
        End Function

        Public Function GetValue(ByVal ordinal As Integer) As Object
            ' Before the first Read or after the last one, this throws ArgumentOutOfRangeException
            ' from the list; the real reader throws InvalidOperationException.
            Return prObjRows(prIntRow)(ordinal)
        End Function

        Default Public ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                Return GetValue(ordinal)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Dim intCol As Integer = prStrNames.FindIndex(Function(s) String.Equals(s, name, StringComparison.OrdinalIgnoreCase))
                If intCol < 0 Then Throw New IndexOutOfRangeException(name)
                Return GetValue(intCol)
            End Get
        End Property

        ''' <summary>
        ''' Close does nothing here and Read still works after it, while the real reader refuses to
        ''' read once it is closed.
        ''' </summary>
        Public Sub Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class

    Public NotInheritable Class OleDbEnumerator
        ''' <summary>The providers on this machine: the stand-in answers as Jet 4.0.</summary>
        Public Shared Function GetRootEnumerator() As OleDbDataReader
            Return New OleDbDataReader({"SOURCES_NAME", "SOURCES_DESCRIPTION"},
                                       New List(Of Object()) From {New Object() {"Microsoft.Jet.OLEDB.4.0", "Microsoft Jet 4.0 OLE DB Provider"}})
        End Function
    End Class

    Public Class OleDbConnectionStringBuilder
        Private ReadOnly prObjKeys As New List(Of KeyValuePair(Of String, String))

        Default Public Property Item(ByVal keyword As String) As Object
            Get
                Dim intKey As Integer = IndexOf(keyword)
                Return If(intKey < 0, Nothing, prObjKeys(intKey).Value)
            End Get
            Set(ByVal value As Object)
                Dim intKey As Integer = IndexOf(keyword)
                Dim objPair As New KeyValuePair(Of String, String)(keyword, If(value Is Nothing, Nothing, value.ToString()))
                If intKey < 0 Then prObjKeys.Add(objPair) Else prObjKeys(intKey) = objPair
            End Set
        End Property

        Public Property Provider As String
            Get
                Return CStr(Item("Provider"))
            End Get
            Set(ByVal value As String)
                Item("Provider") = value
            End Set
        End Property

        Public Property DataSource As String
            Get
                Return CStr(Item("Data Source"))
            End Get
            Set(ByVal value As String)
                Item("Data Source") = value
            End Set
        End Property

        ''' <summary>key=value pairs joined by ";"; a value holding ";" or a quote is quoted.</summary>
        Public Property ConnectionString As String
            Get
                Return String.Join(";", prObjKeys.Where(Function(p) p.Value IsNot Nothing).Select(
                                   Function(p) p.Key & "=" & If(p.Value.IndexOfAny({";"c, """"c}) < 0, p.Value, """" & p.Value.Replace("""", """""") & """")))
            End Get
            Set(ByVal value As String)
                prObjKeys.Clear()
                For Each objPart As Match In Regex.Matches(value, "\s*([^=;]+?)\s*=\s*(""((?:[^""]|"""")*)""|[^;]*)")
                    Item(objPart.Groups(1).Value) = If(objPart.Groups(3).Success, objPart.Groups(3).Value.Replace("""""", """"), objPart.Groups(2).Value.Trim())
                Next
            End Set
        End Property

        Private Function IndexOf(ByVal pStrKey As String) As Integer
            Return prObjKeys.FindIndex(Function(p) String.Equals(p.Key, pStrKey, StringComparison.OrdinalIgnoreCase))
        End Function
    End Class

End Namespace
