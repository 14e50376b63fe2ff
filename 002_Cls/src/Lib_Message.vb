''' <summary>
''' Turns message codes into resource text and shows that text in message boxes. Fnc_LM_Err maps
''' each known code to a resource string. Both display methods build three lines around it (function
''' name, message, detail value) and use grStrMessageTitleName as the box title when it is set.
''' Sub_LM_Message shows an OK box, while Fnc_LM_Message shows Yes/No and returns the button
''' pressed; Lib_File inherits this class and takes its log message text from Fnc_LM_Err.
''' </summary>
Public Class Lib_Message
    '----------------------------------------------------------------------------------------------
    '   タイトル：メッセージウインドウタイトル名
    '   概要　　：メッセージウインドウのタイトル名を設定したい場合にご利用ください。
    '           ：設定されていない場合、Nothingが返却されます
    '   備考　　：---
    '----------------------------------------------------------------------------------------------
    Public grStrMessageTitleName As String = Nothing

#Region "メッセージリソース"
    '----------------------------------------------------------------------------------------------
    '   機能　　　：メッセージリソースを取得する
    '               ：指定されたエラーNoのリソースメッセージを応答します。
    '   入力パラメータ  ：pStrErrNo　エラーNo
    '   戻り値          ：メッセージ文字列　エラーNo
    '   特記事項      ：---
    '----------------------------------------------------------------------------------------------
    Public Overridable Function Fnc_LM_Err(ByVal pStrErrNo As String) As String

        ' A code that matches no Case leaves strMessage empty, so the result is "" rather than an
        ' error; exceptions are ignored and also yield "".
        Dim strRtn As String = ""
        Try
            Dim strMessage As String = ""

            ' Codes are compared as whole strings, so only the exact codes listed below produce
            ' text.
            Select Case pStrErrNo

                Case "E002"
                    strMessage = My.Resources.MESSAGE_E002

                Case "E003"
                    strMessage = My.Resources.MESSAGE_E003


                Case "E004"
                    strMessage = My.Resources.MESSAGE_E004

                Case "E005"
                    strMessage = My.Resources.MESSAGE_E005

                Case "E006"
                    strMessage = My.Resources.MESSAGE_E006

                Case "E007"
                    strMessage = My.Resources.MESSAGE_E007

                Case "E008"
                    strMessage = My.Resources.MESSAGE_E008

                Case "E009"
                    strMessage = My.Resources.MESSAGE_E009

                Case "E011"
                    strMessage = My.Resources.MESSAGE_E011

                Case "E012"
                    strMessage = My.Resources.MESSAGE_E012

                Case "E013"
                    strMessage = My.Resources.MESSAGE_E013


                Case "E999"
                    strMessage = My.Resources.MESSAGE_E999

                Case "M001"
                    strMessage = My.Resources.MESSAGE_M001

                Case "M002"
                    strMessage = My.Resources.MESSAGE_M002

                Case "M003"
                    strMessage = My.Resources.MESSAGE_M003

                Case "M004"
                    strMessage = My.Resources.MESSAGE_M004

                Case "Q001"
                    strMessage = My.Resources.MESSAGE_Q001

                Case "Q002"
                    strMessage = My.Resources.MESSAGE_Q002

                Case "Q004"
                    strMessage = My.Resources.MESSAGE_Q004



                Case "Q006"
                    strMessage = My.Resources.MESSAGE_Q006


                Case "A001"
                    strMessage = My.Resources.MESSAGE_A001

                Case "A002"
                    strMessage = My.Resources.MESSAGE_A002

                Case "A003"
                    strMessage = My.Resources.MESSAGE_A003

                Case "A004"
                    strMessage = My.Resources.MESSAGE_A004

                Case "A005"
                    strMessage = My.Resources.MESSAGE_A005

                Case "A006"
                    strMessage = My.Resources.MESSAGE_A006

                ' S002 is the only code built from two resources: the shared MESSAGE_SXXX text, a
                ' line break, then MESSAGE_S002, and Sub_LF_LogOutPut writes this pair into log
                ' records that carry no error.
                Case "S002"
                    strMessage = My.Resources.MESSAGE_SXXX & vbCrLf _
                               & My.Resources.MESSAGE_S002
                Case "S003"
                    strMessage = My.Resources.MESSAGE_S003

            End Select

            strRtn = strMessage

        Catch ex As Exception
        End Try

        Return strRtn
    End Function

#End Region

#Region "メッセージ"
    '----------------------------------------------------------------------------------------------
    '   機能　　　：メッセージボックスを表示する
    '               ：指定されたメッセージボックスを表示します。
    '               ：yes/Noのボタンを表示する場合は、Fncプロシージャをお使い下さい
    '   入力パラメータ  ：pStrErrNo　エラーNo
    '               ：pStrFuncName 発行した機能名
    '               ：pStrValue　エラー項目「任意」　セッション名、議員IDなど
    '   戻り値          ：なし
    '   特記事項      ：---
    '----------------------------------------------------------------------------------------------
    Public Overridable Sub Sub_LM_Message(ByVal pStrErrNo As String,
                                        Optional ByVal pStrFuncName As String = "",
                                        Optional ByVal pStrValue As String = "")

        Try

            ' An unknown code gives an empty middle line, so the box still shows the function name
            ' and value.
            Dim strMessage As String = Fnc_LM_Err(pStrErrNo)

            ' Comparing with Nothing is also True for an empty title, and MsgBox then uses its
            ' default caption.
            If grStrMessageTitleName = Nothing Then

                MsgBox(pStrFuncName & vbCrLf & strMessage & vbCrLf & pStrValue)
            Else

                ' The omitted second argument keeps the default OK-only style while still passing
                ' the title.
                MsgBox(pStrFuncName & vbCrLf & strMessage & vbCrLf & pStrValue,, grStrMessageTitleName)
            End If

        Catch ex As Exception
        End Try

    End Sub

    '----------------------------------------------------------------------------------------------
    '   機能　　　：メッセージボックスを表示する
    '               ：指定されたメッセージボックスを表示します。
    '               ：yes/Noのボタンを表示します。
    '               ：動作を実行する場合は、短ファンクションを利用して下さい
    '   入力パラメータ  ：pStrErrNo　エラーNo
    '               ：pStrFuncName 発行した機能名
    '               ：pStrValue　エラー項目「任意」　セッション名、議員IDなど
    '   戻り値          ：押されたボタンのMsgBoxResult値（Yes/No）
    '   特記事項      ：---
    '----------------------------------------------------------------------------------------------
    Public Overridable Function Fnc_LM_Message(ByVal pStrErrNo As String,
                                               Optional ByVal pStrFuncName As String = "",
                                               Optional ByVal pStrValue As String = "") As Integer

        ' If building or showing the box throws, the empty Catch falls through to End Function and
        ' the caller receives 0, which matches neither button.
        Try

            ' Uses the same code lookup and three-line layout as Sub_LM_Message.
            Dim strMessage As String = Fnc_LM_Err(pStrErrNo)

            If grStrMessageTitleName = Nothing Then

                ' MsgBox returns a MsgBoxResult, widened here to Integer: Yes is 6 and No is 7.
                Return MsgBox(pStrFuncName & vbCrLf & strMessage & vbCrLf & pStrValue, MsgBoxStyle.YesNo)
            Else

                ' Same Yes/No box, with grStrMessageTitleName passed as the caption.
                Return MsgBox(pStrFuncName & vbCrLf & strMessage & vbCrLf & pStrValue, MsgBoxStyle.YesNo, grStrMessageTitleName)
            End If

        Catch ex As Exception
        End Try

    End Function

#End Region
End Class
