'------------------------------------------------------------------------------
' Strongly typed access to My Project\Resources.resx (written like the designer's output).
'------------------------------------------------------------------------------
Option Strict On
Option Explicit On

Namespace My.Resources

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("PBMS.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_PME001() As String
            Get
                Return ResourceManager.GetString("MESSAGE_PME001")
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_PME002() As String
            Get
                Return ResourceManager.GetString("MESSAGE_PME002")
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_PME003() As String
            Get
                Return ResourceManager.GetString("MESSAGE_PME003")
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_PMM001() As String
            Get
                Return ResourceManager.GetString("MESSAGE_PMM001")
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_PMM002() As String
            Get
                Return ResourceManager.GetString("MESSAGE_PMM002")
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_PMM003() As String
            Get
                Return ResourceManager.GetString("MESSAGE_PMM003")
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_PMM004() As String
            Get
                Return ResourceManager.GetString("MESSAGE_PMM004")
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_PMM005() As String
            Get
                Return ResourceManager.GetString("MESSAGE_PMM005")
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_PMM006() As String
            Get
                Return ResourceManager.GetString("MESSAGE_PMM006")
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_PMM007() As String
            Get
                Return ResourceManager.GetString("MESSAGE_PMM007")
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_PMM008() As String
            Get
                Return ResourceManager.GetString("MESSAGE_PMM008")
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_PMM009() As String
            Get
                Return ResourceManager.GetString("MESSAGE_PMM009")
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_PMM010() As String
            Get
                Return ResourceManager.GetString("MESSAGE_PMM010")
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_PMQ001() As String
            Get
                Return ResourceManager.GetString("MESSAGE_PMQ001")
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_PMQ002() As String
            Get
                Return ResourceManager.GetString("MESSAGE_PMQ002")
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_PMQ003() As String
            Get
                Return ResourceManager.GetString("MESSAGE_PMQ003")
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_PMQ004() As String
            Get
                Return ResourceManager.GetString("MESSAGE_PMQ004")
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_PMQ005() As String
            Get
                Return ResourceManager.GetString("MESSAGE_PMQ005")
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_PMQ006() As String
            Get
                Return ResourceManager.GetString("MESSAGE_PMQ006")
            End Get
        End Property

        ''' <summary>Form03 の日付選択ボタンの画像 (Resources\calendar.png)</summary>
        Friend ReadOnly Property calendar() As Global.System.Drawing.Bitmap
            Get
                Return New Global.System.Drawing.Bitmap(GetType(Resources).Assembly.GetManifestResourceStream("PBMS.calendar.png"))
            End Get
        End Property

    End Module
End Namespace
