' Stand-in for user32.dll's IsIconic, ShowWindowAsync and SetForegroundWindow (Windows only):
' acts on the program's own window through Windows Forms under the same names and signatures.

Public Module User32

    Private Const SW_RESTORE As Int32 = 9

    Private Function WindowOf(ByVal hWnd As IntPtr) As Form
        Return TryCast(Control.FromHandle(hWnd), Form)
    End Function

    ''' <summary>True when the window is minimized.</summary>
    Public Function IsIconic(ByVal hWnd As IntPtr) As Boolean
        Dim objForm As Form = WindowOf(hWnd)
        Return objForm IsNot Nothing AndAlso objForm.WindowState = FormWindowState.Minimized
    End Function

    ''' <summary>SW_RESTORE brings a minimized window back to its normal size.</summary>
    Public Function ShowWindowAsync(ByVal hWnd As IntPtr, ByVal nCmdShow As Int32) As Boolean
        Dim objForm As Form = WindowOf(hWnd)
        If objForm Is Nothing Then Return False
        If nCmdShow = SW_RESTORE Then objForm.WindowState = FormWindowState.Normal
        Return True
    End Function

    ''' <summary>Activates the window and puts it in front.</summary>
    Public Function SetForegroundWindow(ByVal hWnd As IntPtr) As Boolean
        Dim objForm As Form = WindowOf(hWnd)
        If objForm Is Nothing Then Return False
        objForm.Activate()
        objForm.BringToFront()
        Return True
    End Function

End Module
