Imports System.IO
Imports System.Reflection
Imports PBMS

''' <summary>PBMS's start, password login, main window, maturity popup and setting a password
''' (jobs 1-4 and 15).</summary>
Public Class StartTests
    Inherits TestBase

    ''' <summary>
    ''' This is the ini file that Main reads at start and writes back.
    ''' </summary>
    Private ReadOnly prStrIni As String = Path.Combine(AppData, "Pbms.ini")
    ''' <summary>
    ''' Filled by Recorder with each modal window in the order it appeared.
    ''' </summary>
    Private ReadOnly prStrSeen As New List(Of String)

    Public Sub New()
        ' Main keeps its library in the module between runs: each test starts with a new one.
        GetType(Mdl_Main).GetField("prLib_PBMS", BindingFlags.Static Or BindingFlags.NonPublic).SetValue(Nothing, New Lib_PBMS)
    End Sub

    ''' <summary>Records each modal window (a message box by its text) and lets pAction answer it;
    ''' closes it unless pAction says it handled it.</summary>
    Private Function Recorder(Optional ByVal pAction As Func(Of Form, Boolean) = Nothing) As ModalHandler
        Return New ModalHandler(Sub(f)
                                    ' Form01, Form02 and Form04 are recorded by type name and
                                    ' anything else by its message text, so asserts can compare
                                    ' messages.
                                    prStrSeen.Add(If(TypeOf f Is Form01 OrElse TypeOf f Is Form02 OrElse TypeOf f Is Form04, f.GetType().Name, ModalHandler.MessageText(f)))
                                    ' Returning True from pAction keeps the window open, leaving
                                    ' pAction to close it.
                                    If pAction Is Nothing OrElse Not pAction(f) Then f.Close()
                                End Sub)
    End Function

    ''' <summary>The DBPass that Main writes: the app data folder joined with "\".</summary>
    Private Shared ReadOnly Property DefaultDbPass As String
        Get
            Return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\PBMS\Bankdat.mdb"
        End Get
    End Property

    Private Shared Sub TypeAndEnter(ByVal pObjForm As Form02, ByVal pStrText As String)
        ' The box is reached through its backing field, then Enter (Chr(13)) is sent to the
        ' KeyPress handler to submit.
        DirectCast(Field(pObjForm, "_Txt_Disp02"), TextBox).Text = pStrText
        Handler(pObjForm, "Txt_Disp02_KeyPress", New KeyPressEventArgs(Chr(13)))
    End Sub

    Private Shared Function MainLibrary() As Lib_PBMS
        ' Reads the module's static library, so asserts can see the connection and password that
        ' Main left behind.
        Return DirectCast(GetType(Mdl_Main).GetField("prLib_PBMS", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing), Lib_PBMS)
    End Function

    <Fact>
    Public Sub FirstStartWritesIniAndShowsA006()
        ' No ini exists yet: Main writes the defaults and shows A006. The written lines are
        ' compared without blanks.
        Using Recorder()
            Mdl_Main.Main()
        End Using
        Assert.Equal(New Lib_PBMS().Fnc_LM_Err("A006"), prStrSeen(0))
        Assert.Equal({"[DB]", "DBPass=" & DefaultDbPass, "Password=OFF", "Popup=ON"},
                     File.ReadAllLines(prStrIni).Where(Function(l) l <> ""))
    End Sub

    <Fact>
    Public Sub LaterStartOpensTheDatabaseAndRepairsDbPass()
        ' A DBPass pointing nowhere is replaced with the default path, and the connection is
        ' already open when Form01 appears.
        File.WriteAllLines(prStrIni, {"[DB]", "DBPass=/nowhere/Bankdat.mdb", "Password=OFF", "Popup=OFF"})
        Dim blnOpen As Boolean
        Using Recorder(Function(f)
                           blnOpen = MainLibrary().PpObjDbConnPara.OleConn IsNot Nothing
                           Return False
                       End Function)
            Mdl_Main.Main()
        End Using
        Assert.Equal({"Form01"}, prStrSeen)
        Assert.True(blnOpen)
        Assert.Contains("DBPass=" & DefaultDbPass, File.ReadAllText(prStrIni))

        ' a database that can't be opened: E009 and no main window
        File.Delete(DbPath)
        prStrSeen.Clear()
        Using Recorder()
            Mdl_Main.Main()
        End Using
        ' With the database file gone, only E009 is seen and Form01 never opens.
        Assert.Equal({New Lib_PBMS().Fnc_LM_Err("E009")}, prStrSeen)
    End Sub

    <Fact>
    Public Sub PasswordLoginRefusesWrongAndAcceptsRight()
        Dim objLib As TestLib = Connected()
        Dim objPara As Cls.Lib_DB.grObjDbConn_Para = objLib.PpObjDbConnPara
        objPara.StrMdbPassword = "Pass01"
        ' Pass01 is added to the database, and the ini turns the password prompt on.
        Assert.True(objLib.Fnc_LD_AddPassword(objPara))
        File.WriteAllLines(prStrIni, {"[DB]", "DBPass=" & DbPath, "Password=ON", "Popup=OFF"})
        Dim blnStillOpen As Boolean
        Using Recorder(Function(f)
                           If TypeOf f Is Form02 Then
                               ' A wrong password leaves Form02 visible. The right one is
                               ' accepted, Form01 follows, and the library keeps Pass01.
                               TypeAndEnter(DirectCast(f, Form02), "Pass02")
                               blnStillOpen = f.Visible
                               TypeAndEnter(DirectCast(f, Form02), "Pass01")
                               Return True
                           End If
                           Return False
                       End Function)
            Mdl_Main.Main()
        End Using
        Assert.True(blnStillOpen)
        Assert.Equal({"Form02", "Form01"}, prStrSeen)
        Assert.Equal("Pass01", MainLibrary().PpObjDbConnPara.StrMdbPassword)

        ' closing the password window ends the program
        prStrSeen.Clear()
        ' A new library again, since Main's static one now holds Pass01 and an open connection.
        GetType(Mdl_Main).GetField("prLib_PBMS", BindingFlags.Static Or BindingFlags.NonPublic).SetValue(Nothing, New Lib_PBMS)
        ' Recorder with no action closes Form02 at once, and Main ends without opening Form01.
        Using Recorder()
            Mdl_Main.Main()
        End Using
        Assert.Equal({"Form02"}, prStrSeen)
    End Sub

    Private Function ShowMain(ByVal pStrPopUp As String, ByVal pObjLib As Lib_PBMS) As Form01
        Dim objForm As New Form01 With {.PpStrPopUpFlg = pStrPopUp}
        objForm.frLib_DB(pObjLib)
        objForm.Show()
        ' Ten DoEvents passes give pending window messages, such as the popup, a chance to run
        ' before returning.
        For intWait As Integer = 1 To 10
            Application.DoEvents()
        Next
        Return objForm
    End Function

    <Fact>
    Public Sub MaturityPopupListsDueDepositsWhenOn()
        Sql("INSERT INTO T_MstShimei VALUES ('0001', '山田', '0')")
        ' One matured live deposit, one not due until 2999, and one matured but flagged, so only
        ' the first belongs in the popup.
        Sql("INSERT INTO T_DatPassBook (SHIMEIID, GINKOID, YOKINYMD, BIKOU, MANKIYMD, SAKUJYOFLG) VALUES " &
            "('0001', '0001', '20230101', '満期', '20240101', '0'), ('0001', '0001', '20240101', '先', '29990101', '0'), " &
            "('0001', '0001', '20220101', '削除', '20230101', '1')")
        Dim objRows As New List(Of String)
        Using Recorder(Function(f)
                           Dim objForm04 As Form04 = DirectCast(f, Form04)
                           ' Form04 is opened in maturity mode.
                           Assert.Equal(Lib_PBMS.grcStrFormMankiFlg, objForm04.PpStrFormModeFlg)
                           For Each objRow As DataGridViewRow In objForm04.DataGridView1.Rows
                               ' The add row at the end of the grid, if present, is skipped.
                               If Not objRow.IsNewRow Then objRows.Add(String.Join("|", objRow.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value)))
                           Next
                           Return False
                       End Function)
            ShowMain("ON", Connected()).Dispose()
            Assert.Equal({"山田|ゆうちょ銀行|20230101|満期"}, objRows)
            prStrSeen.Clear()
            ' With Popup OFF no modal window opens at all.
            ShowMain("OFF", Connected()).Dispose()
        End Using
        Assert.Empty(prStrSeen)
    End Sub

    <Fact>
    Public Sub ButtonsOpenTheirScreensOnLiveData()
        Dim objLoaded As New List(Of String)
        Using Recorder(Function(f)
                           Select Case True
                               Case TypeOf f Is Form03
                                   objLoaded.Add("Form03:" & DirectCast(Field(f, "_Cbo_Disp04"), ComboBox).Items.Count)
                               Case TypeOf f Is Form05
                                   objLoaded.Add("Form05:" & DirectCast(Field(f, "_Cbo_Disp01"), ComboBox).Items.Count)
                               Case TypeOf f Is Form06
                                   objLoaded.Add("Form06:" & DirectCast(Field(f, "_Cbo_Disp01"), ComboBox).Items.Count)
                               Case Else
                                   objLoaded.Add(f.GetType().Name)
                           End Select
                           Return False
                       End Function)
            Dim objMain As Form01 = ShowMain("OFF", Connected())
            ' Each of the four buttons opens its screen modally. The recorded item counts show
            ' which combo lists were filled on load; Form06's holder combo is empty here.
            For Each strButton As String In {"Btn_Enter01_Click", "Btn_Enter02_Click", "Btn_Enter03_Click", "Btn_Enter04_Click"}
                Handler(objMain, strButton)
            Next
            objMain.Dispose()
        End Using
        Assert.Equal({"Form03:9", "Form05:8", "Form06:0", "Form07"}, objLoaded)
    End Sub

    <Fact>
    Public Sub SetPasswordTakesItTwiceAndGuardsTheDatabase()
        ' The ini starts with Password OFF.
        File.WriteAllLines(prStrIni, {"[DB]", "DBPass=" & DbPath, "Password=OFF", "Popup=ON"})
        Dim objLib As TestLib = Connected()
        Dim strLabels As New List(Of String)
        Using Recorder(Function(f)
                           Dim objForm02 As Form02 = DirectCast(f, Form02)
                           ' The labels show the flow: PMM006 asks for the password, PMM004 asks
                           ' again after the first entry, and the mismatched "Other" returns to
                           ' PMM006. Entering NewPass9 twice then sets it.
                           strLabels.Add(objForm02.Label1.Text)
                           TypeAndEnter(objForm02, "NewPass9")
                           strLabels.Add(objForm02.Label1.Text)
                           TypeAndEnter(objForm02, "Other")
                           strLabels.Add(objForm02.Label1.Text)
                           TypeAndEnter(objForm02, "NewPass9")
                           TypeAndEnter(objForm02, "NewPass9")
                           Return True
                       End Function)
            Dim objMain As Form01 = ShowMain("OFF", objLib)
            Handler(objMain, "Btn_Enter05_Click")
            ' The form flag, the ini Password key and a single MSysPassword row all record the new
            ' password.
            Assert.Equal("ON", objMain.PpStrPasswordFlg)
            objMain.Dispose()
        End Using
        Assert.Equal({objLib.Fnc_LM_Err("PMM006"), objLib.Fnc_LM_Err("PMM004"), objLib.Fnc_LM_Err("PMM006")}, strLabels)
        Assert.Equal("ON", objLib.Fnc_LF_GetPrivateProfileString("DB", "Password", "", prStrIni))
        Assert.Equal(1.0, objLib.Fnc_LD_GetRecodeCount(objLib.PpObjDbConnPara, "MSysPassword"))
        Dim objOther As New TestLib
        ' A fresh library with default settings can no longer connect; with NewPass9 it can.
        Assert.False(objOther.Fnc_LD_DbConnLD(objOther.PpObjDbConnPara))
        Assert.True(objOther.Fnc_LD_DbConnLD(New Cls.Lib_DB.grObjDbConn_Para With {.StrMdbName = "Bankdat.mdb", .StrMdbPassword = "NewPass9"}))
    End Sub

End Class
