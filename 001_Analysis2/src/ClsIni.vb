Imports System.IO
Imports System.Text

''' <summary>
''' Settings file in INI form ([SECTION] lines, KEY=value lines). Each write goes to the file at once.
''' </summary>
Public Class ClsIni
    Private ReadOnly IniPath As String

    Public Sub New(ByVal path As String)
        IniPath = path
    End Sub

    ''' <summary>
    ''' The value stored under the section and key, or strDefault where the key is missing or empty.
    ''' </summary>
    Public Function GetProfileString(ByVal strSection As String, ByVal strKey As String, ByVal strDefault As String) As String
        Dim lines As List(Of String) = ReadLines()
        Dim idx As Integer = FindKey(lines, strSection, strKey)

        If idx < 0 Then Return strDefault
        Dim value As String = lines(idx).Substring(lines(idx).IndexOf("="c) + 1).Trim()
        If value = "" Then Return strDefault
        Return value
    End Function

    ''' <summary>
    ''' Stores the value under the section and key, adding the section or key where missing.
    ''' </summary>
    Public Sub WriteProfileString(ByVal strSection As String, ByVal strKey As String, ByVal strValue As String)
        Dim lines As List(Of String) = ReadLines()
        Dim idx As Integer = FindKey(lines, strSection, strKey)

        If idx >= 0 Then
            lines(idx) = strKey & "=" & strValue
        Else
            Dim sec As Integer = FindSection(lines, strSection)
            If sec < 0 Then
                lines.Add("[" & strSection & "]")
                lines.Add(strKey & "=" & strValue)
            Else
                Dim last As Integer = sec
                Do While last + 1 < lines.Count AndAlso Not lines(last + 1).TrimStart().StartsWith("[")
                    last += 1
                Loop
                lines.Insert(last + 1, strKey & "=" & strValue)
            End If
        End If
        File.WriteAllLines(IniPath, lines.ToArray(), Encoding.Default)
    End Sub

    Private Function ReadLines() As List(Of String)
        If Not File.Exists(IniPath) Then Return New List(Of String)
        Return New List(Of String)(File.ReadAllLines(IniPath, Encoding.Default))
    End Function

    Private Function FindSection(ByVal lines As List(Of String), ByVal strSection As String) As Integer
        For i As Integer = 0 To lines.Count - 1
            If String.Compare(lines(i).Trim(), "[" & strSection & "]", True) = 0 Then Return i
        Next
        Return -1
    End Function

    Private Function FindKey(ByVal lines As List(Of String), ByVal strSection As String, ByVal strKey As String) As Integer
        Dim sec As Integer = FindSection(lines, strSection)
        If sec < 0 Then Return -1

        For i As Integer = sec + 1 To lines.Count - 1
            Dim line As String = lines(i).Trim()
            If line.StartsWith("[") Then Exit For
            Dim eq As Integer = line.IndexOf("="c)
            If eq > 0 AndAlso String.Compare(line.Substring(0, eq).Trim(), strKey, True) = 0 Then Return i
        Next
        Return -1
    End Function
End Class
