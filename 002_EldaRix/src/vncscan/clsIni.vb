Imports System.IO

Namespace vncscan
''' <summary>
''' Reads an INI file (such as boot.ini) into memory, changes single values and writes it back.
''' Lines that are not changed are written back as they were read, comments and order included.
''' Keys may hold characters such as "(", ")" and "\", as boot.ini's do; a key ends at the first
''' "=". Keys are given first and sections second.
''' </summary>
Public Class clsIni
    Private Lines As New List(Of String)
    Private NameCompare As StringComparison

    ''' <summary>
    ''' Loads FileName; a missing file gives an empty document. CaseSensitive chooses whether
    ''' section and key names must match in case.
    ''' </summary>
    Public Sub New(ByVal FileName As String, ByVal CaseSensitive As Boolean)
        If CaseSensitive Then
            NameCompare = StringComparison.Ordinal
        Else
            NameCompare = StringComparison.OrdinalIgnoreCase
        End If
        If File.Exists(FileName) Then
            Dim sr As New StreamReader(FileName, System.Text.Encoding.Default)
            Try
                Dim l As String = sr.ReadLine()
                While l IsNot Nothing
                    Lines.Add(l)
                    l = sr.ReadLine()
                End While
            Finally
                sr.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The value of Key in Section, "" when either is missing.
    ''' </summary>
    Public Function getValue(ByVal Key As String, ByVal Section As String) As String
        Dim i As Integer = FindKey(Key, Section)
        If i < 0 Then Return ""
        Dim l As String = Lines(i)
        Return l.Substring(l.IndexOf("="c) + 1).Trim()
    End Function

    ''' <summary>
    ''' Sets Key in Section to Value, adding the key at the end of the section, or the section at
    ''' the end of the file, when missing.
    ''' </summary>
    Public Sub ChangeValue(ByVal Key As String, ByVal Section As String, ByVal Value As String)
        Dim i As Integer = FindKey(Key, Section)
        If i >= 0 Then
            Dim l As String = Lines(i)
            Lines(i) = l.Substring(0, l.IndexOf("="c)).TrimEnd() & "=" & Value
            Exit Sub
        End If
        Dim s As Integer = FindSection(Section)
        If s < 0 Then
            Lines.Add("[" & Section & "]")
            Lines.Add(Key & "=" & Value)
            Exit Sub
        End If
        ' After the last non-blank line of the section.
        Dim last As Integer = s
        Dim j As Integer
        For j = s + 1 To Lines.Count - 1
            If IsSectionLine(Lines(j)) Then Exit For
            If Lines(j).Trim() <> "" Then last = j
        Next
        Lines.Insert(last + 1, Key & "=" & Value)
    End Sub

    ''' <summary>
    ''' Writes the document to FileName, replacing it.
    ''' </summary>
    Public Sub Save(ByVal FileName As String)
        Dim sw As New StreamWriter(FileName, False, System.Text.Encoding.Default)
        Try
            Dim l As String
            For Each l In Lines
                sw.Write(l & vbCrLf)
            Next
        Finally
            sw.Close()
        End Try
    End Sub

    Private Shared Function IsSectionLine(ByVal l As String) As Boolean
        Dim t As String = l.Trim()
        Return t.StartsWith("[") And t.EndsWith("]")
    End Function

    Private Function FindSection(ByVal Section As String) As Integer
        Dim i As Integer
        For i = 0 To Lines.Count - 1
            If IsSectionLine(Lines(i)) Then
                Dim t As String = Lines(i).Trim()
                If String.Equals(t.Substring(1, t.Length - 2).Trim(), Section.Trim(), NameCompare) Then Return i
            End If
        Next
        Return -1
    End Function

    Private Function FindKey(ByVal Key As String, ByVal Section As String) As Integer
        Dim s As Integer = FindSection(Section)
        If s < 0 Then Return -1
        Dim i As Integer
        For i = s + 1 To Lines.Count - 1
            Dim l As String = Lines(i)
            If IsSectionLine(l) Then Exit For
            Dim t As String = l.TrimStart()
            If t.StartsWith(";") Then Continue For
            Dim eq As Integer = l.IndexOf("="c)
            If eq > 0 Then
                If String.Equals(l.Substring(0, eq).Trim(), Key.Trim(), NameCompare) Then Return i
            End If
        Next
        Return -1
    End Function
End Class
End Namespace
