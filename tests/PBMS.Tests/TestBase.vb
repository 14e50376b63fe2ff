Imports System.IO
Imports System.Reflection
Imports Mono.Data.Sqlite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test gets a fresh application data folder (XDG_CONFIG_HOME in a temporary folder) holding
''' PBMS\Bankdat.mdb made from the shipped schema; the tests run in the built programs' folder.
''' </summary>
Public MustInherit Class TestBase

    Shared Sub New()
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(Path.GetTempPath(), "pbms-tests-" & Process.GetCurrentProcess().Id))
        ' As the README starts PBMS: in its own folder (where IEXPLORE.EXE is found), and with MONO_PATH
        ' for Print.exe and DbOptimaiz.exe, which it starts as "bin\X.exe".
        Environment.CurrentDirectory = BinDir
        Environment.SetEnvironmentVariable("MONO_PATH", BinDir)
    End Sub

    Protected Shared ReadOnly Property BinDir As String
        Get
            Return Path.GetDirectoryName(GetType(Cls.Lib_DB).Assembly.Location)
        End Get
    End Property

    Protected Shared ReadOnly Property AppData As String
        Get
            Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "PBMS")
        End Get
    End Property

    Protected Shared ReadOnly Property DbPath As String
        Get
            Return Path.Combine(AppData, "Bankdat.mdb")
        End Get
    End Property

    Protected Sub New()
        If Directory.Exists(AppData) Then Directory.Delete(AppData, True)
        Directory.CreateDirectory(AppData)
        Using objConn As New SqliteConnection("Data Source=" & DbPath)
            objConn.Open()
            Using objCmd As New SqliteCommand(File.ReadAllText(Path.Combine(BinDir, "Bankdat.sql")), objConn)
                objCmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>Runs SQL on the database file directly (not through the program).</summary>
    Protected Shared Function Sql(ByVal pStrSql As String) As List(Of Object())
        Dim objRows As New List(Of Object())
        Using objConn As New SqliteConnection("Data Source=" & DbPath)
            objConn.Open()
            Using objCmd As New SqliteCommand(pStrSql, objConn), objReader As SqliteDataReader = objCmd.ExecuteReader()
                While objReader.Read()
                    Dim objValues(objReader.FieldCount - 1) As Object
                    objReader.GetValues(objValues)
                    objRows.Add(objValues)
                End While
            End Using
        End Using
        Return objRows
    End Function

    Protected Shared Function Scalar(ByVal pStrSql As String) As String
        Return Convert.ToString(Sql(pStrSql)(0)(0))
    End Function

    ''' <summary>Runs one of the built programs and returns its exit code.</summary>
    Protected Shared Function RunExe(ByVal strExe As String, ByVal strArgs As String) As Integer
        Using objProcess As Process = Process.Start(New ProcessStartInfo(Path.Combine(BinDir, strExe), strArgs) With {.UseShellExecute = False})
            objProcess.WaitForExit()
            Return objProcess.ExitCode
        End Using
    End Function

    ''' <summary>A Lib_PBMS connected to the test database.</summary>
    Protected Shared Function Connected(Optional ByVal pStrPassword As String = Nothing) As TestLib
        Dim objLib As New TestLib
        Dim objPara As Cls.Lib_DB.grObjDbConn_Para = objLib.PpObjDbConnPara
        objPara.StrMdbPassword = pStrPassword
        objLib.PpObjDbConnPara = objPara
        Assert.True(objLib.Fnc_LD_DbConnLD(objLib.PpObjDbConnPara, True))
        Return objLib
    End Function

    ''' <summary>Calls a form's own (private) event handler.</summary>
    Protected Shared Sub Handler(ByVal pObjForm As Object, ByVal pStrName As String, Optional ByVal pObjArgs As EventArgs = Nothing)
        pObjForm.GetType().GetMethod(pStrName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).
            Invoke(pObjForm, {pObjForm, If(pObjArgs, EventArgs.Empty)})
    End Sub

    ''' <summary>A private field of a form or module, such as a control.</summary>
    Protected Shared Function Field(ByVal pObjTarget As Object, ByVal pStrName As String, Optional ByVal pObjType As Type = Nothing) As Object
        Dim objType As Type = If(pObjType, pObjTarget.GetType())
        Return objType.GetField(pStrName, BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(pObjTarget)
    End Function

    ''' <summary>Types a key into a control as the user does; returns whether it was refused.</summary>
    Protected Shared Function Press(ByVal pObjControl As Control, ByVal pChrKey As Char) As Boolean
        Dim objArgs As New KeyPressEventArgs(pChrKey)
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(pObjControl, {objArgs})
        Return objArgs.Handled
    End Function

    Protected Shared Sub LeaveBox(ByVal pObjControl As Control)
        GetType(Control).GetMethod("OnLostFocus", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(pObjControl, {EventArgs.Empty})
    End Sub

End Class

''' <summary>Lib_PBMS whose message boxes are answered by the test and recorded.</summary>
Public Class TestLib
    Inherits PBMS.Lib_PBMS

    Public ReadOnly Answers As New Queue(Of MsgBoxResult)
    Public ReadOnly Shown As New List(Of String)

    Public Overrides Function Fnc_LM_Message(ByVal pStrErrNo As String, Optional ByVal pStrFuncName As String = "", Optional ByVal pStrValue As String = "") As Integer
        Shown.Add(pStrErrNo)
        Return If(Answers.Count > 0, Answers.Dequeue(), MsgBoxResult.Yes)
    End Function

    Public Overrides Sub Sub_LM_Message(ByVal pStrErrNo As String, Optional ByVal pStrFuncName As String = "", Optional ByVal pStrValue As String = "")
        Shown.Add(pStrErrNo)
    End Sub
End Class

''' <summary>Hands each modal window that the code under test opens (MsgBox included) to the test,
''' from a timer of the waiting modal loop.</summary>
Public Class ModalHandler
    Implements IDisposable

    Private WithEvents prTimer As New Timer With {.Interval = 50}
    Private ReadOnly prAction As Action(Of Form)
    Private ReadOnly prSeen As New HashSet(Of Form)

    Public Sub New(ByVal pAction As Action(Of Form))
        prAction = pAction
        prTimer.Start()
    End Sub

    ''' <summary>The text of a message box.</summary>
    Public Shared Function MessageText(ByVal pObjForm As Form) As String
        Dim objField As FieldInfo = pObjForm.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
        Return If(objField Is Nothing, pObjForm.Text, CStr(objField.GetValue(pObjForm)))
    End Function

    Private Sub prTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles prTimer.Tick
        For Each objForm As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If objForm.Modal AndAlso objForm.Visible AndAlso prSeen.Add(objForm) Then prAction(objForm)
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        prTimer.Dispose()
    End Sub
End Class
