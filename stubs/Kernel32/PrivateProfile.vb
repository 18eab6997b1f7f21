' Stand-in for the profile (INI file) functions of the Windows API in kernel32.dll, which can't be
' had here. Same names and parameters, so that MyINIClass calls them as it did; like Windows, it
' matches sections and keys without regard to case.

Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

Friend Module PrivateProfile

    Private Function ReadLines(strFileName As String) As List(Of String)
        If Not File.Exists(strFileName) Then Return New List(Of String)
        Return New List(Of String)(File.ReadAllLines(strFileName))
    End Function

    ''' <summary>
    ''' The index of the key's line in the section, or -1. intInsertAt gets the index after the
    ''' section's last entry, or -1 when there is no such section.
    ''' </summary>
    Private Function FindKey(lines As List(Of String), strSection As String, strKey As String, ByRef intInsertAt As Integer) As Integer
        Dim blnInSection As Boolean = False
        intInsertAt = -1
        For intIndex As Integer = 0 To lines.Count - 1
            Dim strLine As String = lines(intIndex).Trim()
            If strLine.StartsWith("[") Then
                blnInSection = String.Equals(strLine.Trim("["c, "]"c).Trim(), strSection, StringComparison.OrdinalIgnoreCase)
                If blnInSection Then intInsertAt = intIndex + 1
            ElseIf blnInSection AndAlso strLine <> "" Then
                intInsertAt = intIndex + 1
                Dim intEqual As Integer = strLine.IndexOf("="c)
                If intEqual > 0 AndAlso String.Equals(strLine.Substring(0, intEqual).Trim(), strKey, StringComparison.OrdinalIgnoreCase) Then Return intIndex
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' The text after the first "=", or Nothing when the key is missing.
    ''' </summary>
    Private Function ReadValue(strSection As String, strKey As String, strFileName As String) As String
        Dim lines As List(Of String) = ReadLines(strFileName)
        Dim intIndex As Integer = FindKey(lines, strSection, strKey, Nothing)
        If intIndex < 0 Then Return Nothing
        Return lines(intIndex).Substring(lines(intIndex).IndexOf("="c) + 1).Trim()
    End Function

    Public Function GetPrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As StringBuilder, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
        Dim strValue As String = If(ReadValue(lpApplicationName, lpKeyName, lpFileName), If(lpDefault, ""))
        If strValue.Length > nSize - 1 Then strValue = strValue.Substring(0, nSize - 1)
        lpReturnedString.Length = 0
        lpReturnedString.Append(strValue)
        Return strValue.Length
    End Function

    ''' <summary>
    ''' The default only when the key is missing; else the value's leading integer, 0 when it has
    ''' none.
    ''' </summary>
    Public Function GetPrivateProfileInt(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal nDefault As Integer, ByVal lpFileName As String) As Integer
        Dim strValue As String = ReadValue(lpApplicationName, lpKeyName, lpFileName)
        Dim intValue As Integer = 0
        If strValue Is Nothing Then Return nDefault
        Integer.TryParse(Regex.Match(strValue, "^[+-]?\d+").Value, intValue)
        Return intValue
    End Function

    ''' <summary>
    ''' Creates the file, section and key as needed and replaces an existing value; a Nothing value
    ''' deletes the key.
    ''' </summary>
    Public Function WritePrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
        Dim lines As List(Of String) = ReadLines(lpFileName)
        Dim intInsertAt As Integer = -1
        Dim intIndex As Integer = FindKey(lines, lpApplicationName, lpKeyName, intInsertAt)

        If lpString Is Nothing Then
            If intIndex < 0 Then Return 1
            lines.RemoveAt(intIndex)
        ElseIf intIndex >= 0 Then
            lines(intIndex) = lines(intIndex).Substring(0, lines(intIndex).IndexOf("="c) + 1) & lpString
        ElseIf intInsertAt >= 0 Then
            lines.Insert(intInsertAt, lpKeyName & "=" & lpString)
        Else
            lines.Add("[" & lpApplicationName & "]")
            lines.Add(lpKeyName & "=" & lpString)
        End If

        File.WriteAllLines(lpFileName, lines)
        Return 1
    End Function

    ''' <summary>
    ''' Every write above goes straight to the file, so there is nothing left to flush.
    ''' </summary>
    Public Function FlushPrivateProfileString(ByVal lpApplicationName As Integer, ByVal lpKeyName As Integer, ByVal lpString As Integer, ByVal lpFileName As String) As Integer
        Return 1
    End Function

End Module
