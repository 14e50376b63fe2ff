' Compacts an Access database named on the command line, then swaps the compacted copy in place of
' the original. Main takes the last argument, which has the form application name|database
' file|password, and exits at once if another process with the same name is running. It then opens
' and disposes a connection through Lib_DB, waits a second, and calls Fnc_LD_DbOptimize. That
' function picks the JRO or DAO engine from the provider name. Any outcome other than a successful
' swap sets exit code 100.
Imports Cls
Imports Microsoft.Office.Interop.Access.Dao
Module Mdl_Main

    ''' <summary>
    ''' Shared helper used by every method here for logging, the app data path and connections; it
    ''' also receives the application name parsed in Main.
    ''' </summary>
    Dim prLib_DB As New Lib_DB
    Dim prStrProcName As String
    Public grObjCalendarIndex As Array


    Public Sub Main(ByVal CmdArgs As String())
        Dim vObjDbConnParameter = New Lib_DB.grObjDbConn_Para

        Dim vStrKeyName As String = Nothing
        Dim vFlgOptimize As Boolean

        Try


            prStrProcName = Process.GetCurrentProcess().ProcessName


            ' Every argument must be non-empty and contain a pipe. After the loop, vStrKeyName
            ' holds the last argument, and only that one is parsed.
            If CmdArgs.Length > 0 Then
                For Each vStrKeyName In CmdArgs
                    If vStrKeyName = "" Or InStr(vStrKeyName, "|") = 0 Then
                        prLib_DB.Sub_LF_LogOutPut(Nothing, vStrKeyName & " :Nothing DBName or Pass Command")
                        Exit Sub
                    End If
                Next
            Else
                ' vStrKeyName is still Nothing here, so only the message text after it is logged.
                prLib_DB.Sub_LF_LogOutPut(Nothing, vStrKeyName & " :Nothing DBName And Pass Command")
                Exit Sub
            End If

            prLib_DB.grStrApricationName = Split(vStrKeyName, "|")(0)

            vObjDbConnParameter.StrMdbName = Split(vStrKeyName, "|")(1)

            ' A blank third field leaves StrMdbPassword as Nothing, which tells Fnc_LD_DbOptimize
            ' not to add a password clause.
            If Split(vStrKeyName, "|")(2).Trim().CompareTo("") <> 0 Then
                vObjDbConnParameter.StrMdbPassword = Split(vStrKeyName, "|")(2).Trim()
            End If

            ' UBound greater than zero means at least two processes share this name, so this
            ' instance ends.
            If UBound(Process.GetProcessesByName(prStrProcName)) > 0 Then
                End
            Else
                '------------------ ↓↓↓事前クリア処理↓↓↓ -----------------------------------'

                prLib_DB.Fnc_LD_DbConnLD(vObjDbConnParameter, True)

                prLib_DB.Fnc_LD_DbConnDispose(vObjDbConnParameter)


                System.Threading.Thread.Sleep(1000)

                vFlgOptimize = Fnc_LD_DbOptimize(vObjDbConnParameter)

            End If

        Catch ex As Exception
            prLib_DB.Sub_LF_LogOutPut(ex, "")
        Finally
            ' Exit Sub and caught exceptions also reach this block with the flag still False, so
            ' validation failures also return exit code 100.
            If vFlgOptimize = False Then
                Environment.ExitCode = 100
            End If
        End Try

    End Sub


    Public Function Fnc_LD_DbOptimize(ByVal pObjDbConnPara As Lib_DB.grObjDbConn_Para) As Boolean

        Try
            Fnc_LD_DbOptimize = False
            Dim vStrAppPath As String
            Dim vFlgRes As Boolean
            Dim vStrOldDbName As String
            Dim vStrNewDbName As String
            Dim vStrOldDbStr As String
            Dim vStrNewDbStr As String


            vStrAppPath = prLib_DB.Fnc_LF_GetAppDataPath(False)

            ' The source and target both sit in the app data folder, and the target always uses
            ' the fixed name Optimize.mdb.
            vStrOldDbName = vStrAppPath & "\" & pObjDbConnPara.StrMdbName
            vStrNewDbName = vStrAppPath & "\" & "Optimize" & ".mdb"

            vStrOldDbStr = "Provider=" & pObjDbConnPara.OleNameVersion & ";Data Source=" & vStrOldDbName
            vStrNewDbStr = "Provider=" & pObjDbConnPara.OleNameVersion & ";Data Source=" & vStrNewDbName

            ' The same password is appended to both strings, so the compacted copy is opened and
            ' written with the original password.
            If pObjDbConnPara.StrMdbPassword IsNot Nothing Then
                vStrOldDbStr = vStrOldDbStr & ";Jet OLEDB:Database Password=" & _
                        pObjDbConnPara.StrMdbPassword
                vStrNewDbStr = vStrNewDbStr & ";Jet OLEDB:Database Password=" & _
                        pObjDbConnPara.StrMdbPassword
            End If


            ' A Jet provider uses JRO, which takes full connection strings. Any other provider
            ' uses DAO, which takes bare file paths.
            If InStr(vStrOldDbStr, "Jet.OLEDB") > 0 Then
                vFlgRes = Fnc_LD_DbOptimize32(vStrOldDbStr, vStrNewDbStr)
            Else
                vFlgRes = Fnc_LD_DbOptimize64(vStrOldDbName, vStrNewDbName)

            End If


            ' The original is deleted and replaced only after compaction reports success. On
            ' failure the original is left in place.
            If vFlgRes = True Then
                Kill(vStrOldDbName)
                System.IO.File.Move(vStrNewDbName, vStrOldDbName)
                Fnc_LD_DbOptimize = True
            End If

        Catch ex As Exception
            prLib_DB.Sub_LF_LogOutPut(ex, "")
        End Try


    End Function

    Private Function Fnc_LD_DbOptimize32(ByVal pStrOldDb As String, ByVal pStrNewDb As String) As Boolean

        Dim vObjJet As JRO.JetEngine = Nothing
        Fnc_LD_DbOptimize32 = False
        Try

            vObjJet = New JRO.JetEngine()

            vObjJet.CompactDatabase(pStrOldDb, pStrNewDb)

            Fnc_LD_DbOptimize32 = True
        Catch ex As Exception
            prLib_DB.Sub_LF_LogOutPut(ex, "")
        Finally
            ' Releasing the COM object in Finally frees the engine whether or not compaction
            ' threw.
            If vObjJet IsNot Nothing Then
                If Runtime.InteropServices.Marshal.IsComObject(vObjJet) = True Then
                    Runtime.InteropServices.Marshal.ReleaseComObject(vObjJet)
                End If

                vObjJet = Nothing
            End If
        End Try

    End Function
    Private Function Fnc_LD_DbOptimize64(ByVal pStrOldDb As String, ByVal pStrNewDb As String) As Boolean
        Dim dbEngine64 As _DBEngine = Nothing
        Fnc_LD_DbOptimize64 = False


        Try

            dbEngine64 = New DBEngineClass

            ' A locale string is passed and dbVersion120 is requested as the output format. No
            ' password is passed on this path.
            dbEngine64.CompactDatabase(pStrOldDb, pStrNewDb, ";LANGID=0x0411;CP=932;COUNTRY=0", DatabaseTypeEnum.dbVersion120, System.Reflection.Missing.Value)

            Fnc_LD_DbOptimize64 = True
        Catch ex As Exception
            prLib_DB.Sub_LF_LogOutPut(ex, "")
        Finally
            If dbEngine64 IsNot Nothing Then
                If Runtime.InteropServices.Marshal.IsComObject(dbEngine64) = True Then
                    Runtime.InteropServices.Marshal.ReleaseComObject(dbEngine64)
                End If

                dbEngine64 = Nothing
            End If
        End Try

    End Function


End Module
