''' <summary>
''' A password-entry dialog that shows a prompt chosen by the input-check flag, and on Enter stores
''' the typed text as the database password and tries to connect. When that flag is nonzero, the
''' password must be typed twice and match before Fnc_LD_AddPassword registers it. The caller must
''' set PpLib_DB before the form loads, because loading already uses it, and sets PpInputChekFlg to
''' choose the mode. PpErrFlg stays 1 unless the connection check succeeds and the form closes.
''' </summary>
Public Class Form02

#Region "変数"
    ''' <summary>DBクラス</summary>
    Private prLib_PBMS As Lib_PBMS
    ''' <summary>エラーフラグ</summary>
    Private prErrFlg As Integer = 1
    ''' <summary>入力チェックフラグ</summary>
    Private prInputChekFlg As Integer
#End Region

#Region "プロパティー"

    ''' <summary>DBクラス プロパティー</summary>
    Public Property PpLib_DB() As Lib_PBMS
        Get
            Return Me.prLib_PBMS
        End Get
        Set(value As Lib_PBMS)
            Me.prLib_PBMS = value
        End Set
    End Property

    ''' <summary>エラーフラグ プロパティー</summary>
    Public Property PpErrFlg() As Integer
        Get
            Return Me.prErrFlg
        End Get
        Set(value As Integer)
            Me.prErrFlg = value
        End Set
    End Property

    ''' <summary>入力チェックフラグ プロパティー</summary>
    Public Property PpInputChekFlg() As Integer
        Get
            Return Me.prInputChekFlg
        End Get
        Set(value As Integer)
            Me.prInputChekFlg = value
        End Set
    End Property
#End Region

#Region "初期処理"

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        InitializeComponent()

    End Sub
#End Region

#Region "フォームロード"
    ''' <summary>
    ''' フォームロード
    ''' </summary>
    Private Sub Form02_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' Zero means a single entry of an existing password; any other value means a new password
        ' that is entered and then confirmed, so the prompt differs.
        If Me.prInputChekFlg = 0 Then
            Label1.Text = Me.prLib_PBMS.Fnc_LM_Err("PMM005")
        Else
            Label1.Text = Me.prLib_PBMS.Fnc_LM_Err("PMM006")
        End If
    End Sub
#End Region

#Region "テキスト入力"
    ''' <summary>
    ''' ユーザ、パスワードテキスト入力
    ''' </summary>
    Private Sub Txt_Disp02_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_Disp02.KeyPress

        ' Only Enter (character 13) starts processing; other keys type normally.
        If e.KeyChar.Equals(Chr(13)) Then
            '入力チェック
            If Not (0).Equals(Me.prInputChekFlg) Then
                ' Tag holds the first entry between the two Enter presses; when it is empty, the
                ' text is saved there and the box is cleared for the confirmation.
                If Me.Txt_Disp02.Tag Is Nothing Then
                    Me.Txt_Disp02.Tag = Me.Txt_Disp02.Text
                    Me.Txt_Disp02.Text = ""
                    Me.Label1.Text = Me.prLib_PBMS.Fnc_LM_Err("PMM004")
                    Return
                Else
                    ' A mismatch clears Tag, so the next Enter starts the two-step entry again
                    ' from the first entry.
                    If Not (Me.Txt_Disp02.Tag.ToString).Equals(Me.Txt_Disp02.Text) Then
                        Me.Txt_Disp02.Tag = Nothing
                        Me.Label1.Text = Me.prLib_PBMS.Fnc_LM_Err("PMM006")
                        Return
                    End If
                End If
            End If

            '情報を退避
            Dim connPara As Cls.Lib_DB.grObjDbConn_Para = Me.prLib_PBMS.PpObjDbConnPara
            ' The parameters are written back through the property, so the calls below use the
            ' password just typed.
            connPara.StrMdbPassword = Me.Txt_Disp02.Text
            Me.prLib_PBMS.PpObjDbConnPara = connPara


            'パスワード追加
            If Not (0).Equals(Me.prInputChekFlg) Then
                ' The new password is registered only in confirmation mode, before the connection
                ' check uses it.
                Me.prLib_PBMS.Fnc_LD_AddPassword(Me.prLib_PBMS.PpObjDbConnPara, False)
            End If

            '機能利用チェック
            If Me.prLib_PBMS.Fnc_LD_DbConnLD(Me.prLib_PBMS.PpObjDbConnPara, True) Then
                ' Success sets the flag the caller reads; on failure the form stays open for
                ' another try.
                Me.prErrFlg = 0
                Me.Close()
            Else
                Return
            End If
        End If

    End Sub
#End Region

#Region "フォームクロージング"
    ''' <summary>
    ''' フォームクロージング
    ''' </summary>
    Private Sub Form02_Closed(sender As System.Object, e As System.EventArgs) Handles MyBase.Closed

    End Sub
#End Region

End Class
