Imports System.Text

Namespace GarviLin.UniLibrary
    ''' <summary>Reads and writes a settings file of [section] and key=value lines.</summary>
    Public Class IniFile
        ''' <summary>
        ''' The file path used by every call; nothing is cached, so each read or write goes back to
        ''' the file on disk.
        ''' </summary>
        Private ReadOnly mPath As String

        Public Sub New(ByVal path As String)
            mPath = path
        End Sub

        Private Function Lines() As List(Of String)
            ' A missing file reads as empty, so ReadValue returns "" and the first WriteValue
            ' creates the file.
            If Not File.Exists(mPath) Then Return New List(Of String)
            Return New List(Of String)(File.ReadAllLines(mPath, Encoding.UTF8))
        End Function

        ''' <summary>Index of the key's line in the section, else -1 with insertAt the line after
        ''' the section's last entry (-1 when there is no such section).</summary>
        Private Function Find(ByVal lines As List(Of String), ByVal section As String, ByVal key As String, Optional ByRef insertAt As Integer = -1) As Integer
            ' Section and key names match case-insensitively, and lines outside the wanted section
            ' are skipped.
            Dim inSection As Boolean = False
            insertAt = -1
            For i As Integer = 0 To lines.Count - 1
                Dim l As String = lines(i).Trim
                If l.StartsWith("[") Then
                    inSection = String.Equals(l.Trim("["c, "]"c), section, StringComparison.OrdinalIgnoreCase)
                    If inSection Then insertAt = i + 1
                ElseIf inSection Then
                    If l.Contains("=") AndAlso String.Equals(l.Split("="c)(0).Trim, key, StringComparison.OrdinalIgnoreCase) Then Return i
                    ' insertAt moves only past non-blank lines, so a new key lands right after the
                    ' section's last entry and before any blank lines: with "[A]", "x=1", "",
                    ' "[B]", insertAt ends at 2.
                    If l <> "" Then insertAt = i + 1
                End If
            Next
            Return -1
        End Function

        Public Function ReadValue(ByVal section As String, ByVal key As String) As String
            Dim all As List(Of String) = Lines()
            Dim i As Integer = Find(all, section, key)
            If i < 0 Then Return ""
            ' The value is everything after the first '=', so a value may itself contain '='.
            Return all(i).Substring(all(i).IndexOf("="c) + 1).Trim
        End Function

        Public Sub WriteValue(ByVal section As String, ByVal key As String, ByVal value As Object)
            Dim all As List(Of String) = Lines()
            Dim insertAt As Integer
            Dim i As Integer = Find(all, section, key, insertAt)
            Dim line As String = key & "=" & CStr(value)
            If i >= 0 Then
                all(i) = line
            ElseIf insertAt >= 0 Then
                all.Insert(insertAt, line)
            Else
                ' With no such section, its header and the line are added at the end of the file.
                all.Add("[" & section & "]")
                all.Add(line)
            End If
            ' The whole file is rewritten on each call, in UTF-8 without a byte-order mark.
            File.WriteAllLines(mPath, all.ToArray, New UTF8Encoding(False))
        End Sub
    End Class
End Namespace
