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
                    resourceMan = New Global.System.Resources.ResourceManager("Cls.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_E002() As String
            Get
                Return ResourceManager.GetString("MESSAGE_E002")
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_E003() As String
            Get
                Return ResourceManager.GetString("MESSAGE_E003")
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_E004() As String
            Get
                Return ResourceManager.GetString("MESSAGE_E004")
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_E005() As String
            Get
                Return ResourceManager.GetString("MESSAGE_E005")
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_E006() As String
            Get
                Return ResourceManager.GetString("MESSAGE_E006")
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_E007() As String
            Get
                Return ResourceManager.GetString("MESSAGE_E007")
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_E008() As String
            Get
                Return ResourceManager.GetString("MESSAGE_E008")
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_E009() As String
            Get
                Return ResourceManager.GetString("MESSAGE_E009")
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_E011() As String
            Get
                Return ResourceManager.GetString("MESSAGE_E011")
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_E012() As String
            Get
                Return ResourceManager.GetString("MESSAGE_E012")
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_E013() As String
            Get
                Return ResourceManager.GetString("MESSAGE_E013")
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_E999() As String
            Get
                Return ResourceManager.GetString("MESSAGE_E999")
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_M001() As String
            Get
                Return ResourceManager.GetString("MESSAGE_M001")
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_M002() As String
            Get
                Return ResourceManager.GetString("MESSAGE_M002")
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_M003() As String
            Get
                Return ResourceManager.GetString("MESSAGE_M003")
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_M004() As String
            Get
                Return ResourceManager.GetString("MESSAGE_M004")
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_Q001() As String
            Get
                Return ResourceManager.GetString("MESSAGE_Q001")
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_Q002() As String
            Get
                Return ResourceManager.GetString("MESSAGE_Q002")
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_Q004() As String
            Get
                Return ResourceManager.GetString("MESSAGE_Q004")
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_Q006() As String
            Get
                Return ResourceManager.GetString("MESSAGE_Q006")
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_A001() As String
            Get
                Return ResourceManager.GetString("MESSAGE_A001")
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_A002() As String
            Get
                Return ResourceManager.GetString("MESSAGE_A002")
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_A003() As String
            Get
                Return ResourceManager.GetString("MESSAGE_A003")
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_A004() As String
            Get
                Return ResourceManager.GetString("MESSAGE_A004")
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_A005() As String
            Get
                Return ResourceManager.GetString("MESSAGE_A005")
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_A006() As String
            Get
                Return ResourceManager.GetString("MESSAGE_A006")
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_SXXX() As String
            Get
                Return ResourceManager.GetString("MESSAGE_SXXX")
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_S002() As String
            Get
                Return ResourceManager.GetString("MESSAGE_S002")
            End Get
        End Property

        Friend ReadOnly Property MESSAGE_S003() As String
            Get
                Return ResourceManager.GetString("MESSAGE_S003")
            End Get
        End Property

        Friend ReadOnly Property Lbl_Yer() As String
            Get
                Return ResourceManager.GetString("Lbl_Yer")
            End Get
        End Property

        Friend ReadOnly Property Lbl_Month() As String
            Get
                Return ResourceManager.GetString("Lbl_Month")
            End Get
        End Property

        Friend ReadOnly Property Lbl_Day() As String
            Get
                Return ResourceManager.GetString("Lbl_Day")
            End Get
        End Property

    End Module
End Namespace
