' Stand-in for kernel32.dll's GetPrivateProfileString and WritePrivateProfileString (Windows only):
' reads and writes real ini files ([section] and key=value lines) under the same names and signatures.
Imports System.IO
Imports System.Text

Public Module Kernel32

    ''' <summary>Copies the key's value, or lpDefault when the file, section or key is missing, into
    ''' lpReturnedString, cut to nSize - 1 characters; returns the count copied.</summary>
    Public Function GetPrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String,
                                            ByVal lpDefault As String, ByVal lpReturnedString As StringBuilder,
                                            ByVal nSize As UInteger, ByVal lpFileName As String) As UInteger
        Dim strValue As String = If(lpDefault, "")
        Dim objLines As List(Of String) = ReadLines(lpFileName)
        Dim intKey As Integer = FindKey(objLines, lpApplicationName, lpKeyName, Nothing)
        If intKey >= 0 Then
            strValue = objLines(intKey).Substring(objLines(intKey).IndexOf("="c) + 1).Trim()
        End If
        If nSize > 0 AndAlso strValue.Length > nSize - 1 Then strValue = strValue.Substring(0, CInt(nSize) - 1)
        lpReturnedString.Length = 0
        lpReturnedString.Append(strValue)
        Return CUInt(strValue.Length)
    End Function

    ''' <summary>Sets the key in the section, adding the section, the key or the file when missing;
    ''' returns nonzero on success.</summary>
    Public Function WritePrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String,
                                              ByVal lpString As String, ByVal lpFileName As String) As UInteger
        Try
            Dim objLines As List(Of String) = ReadLines(lpFileName)
            Dim intSectionEnd As Integer
            Dim intKey As Integer = FindKey(objLines, lpApplicationName, lpKeyName, intSectionEnd)
            Dim strLine As String = lpKeyName & "=" & lpString
            If intKey >= 0 Then
                objLines(intKey) = strLine
            ElseIf intSectionEnd >= 0 Then
                objLines.Insert(intSectionEnd, strLine)
            Else
                objLines.Add("[" & lpApplicationName & "]")
                objLines.Add(strLine)
            End If
            File.WriteAllLines(lpFileName, objLines)
            Return 1
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Private Function ReadLines(ByVal pStrFileName As String) As List(Of String)
        If Not File.Exists(pStrFileName) Then Return New List(Of String)
        Return New List(Of String)(File.ReadAllLines(pStrFileName))
    End Function

    ''' <summary>Index of the key's line, or -1. pIntSectionEnd gets the index after the section's
    ''' last non-blank line, or -1 when the section is missing.</summary>
    Private Function FindKey(ByVal pObjLines As List(Of String), ByVal pStrSection As String, ByVal pStrKey As String,
                             ByRef pIntSectionEnd As Integer) As Integer
        Dim blnInSection As Boolean = False
        pIntSectionEnd = -1
        For intLine As Integer = 0 To pObjLines.Count - 1
            Dim strLine As String = pObjLines(intLine).Trim()
            If strLine.StartsWith("[") AndAlso strLine.EndsWith("]") Then
                blnInSection = String.Equals(strLine.Substring(1, strLine.Length - 2).Trim(), pStrSection, StringComparison.OrdinalIgnoreCase)
                If blnInSection Then pIntSectionEnd = intLine + 1
            ElseIf blnInSection AndAlso strLine <> "" Then
                pIntSectionEnd = intLine + 1
                Dim intEqual As Integer = strLine.IndexOf("="c)
                If intEqual > 0 AndAlso String.Equals(strLine.Substring(0, intEqual).Trim(), pStrKey, StringComparison.OrdinalIgnoreCase) Then
                    Return intLine
                End If
            End If
        Next
        Return -1
    End Function

End Module
