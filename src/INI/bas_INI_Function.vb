Imports System.IO
Namespace INI
Module bas_INI_Function

    ''' <summary>
    ''' The settings file: [Section] headers and Key=Value lines in BodyScan.ini beside the program.
    ''' Sections and keys are found regardless of case.
    ''' </summary>
    Private Function INI_Datei() As String
        Return Path.Combine(Application.StartupPath, "BodyScan.ini")
    End Function

    ''' <summary>
    ''' Returns the line index of the key in the section, or -1; SectionEnd is the index after the
    ''' section's last key line, or -1 when the section is missing.
    ''' </summary>
    Private Function INI_Finden(ByVal Zeilen As List(Of String), ByVal Section As String, ByVal Key As String, ByRef SectionEnd As Integer) As Integer
        Dim InSection As Boolean = False
        SectionEnd = -1
        For i As Integer = 0 To Zeilen.Count - 1
            Dim Zeile As String = Trim(Zeilen(i))
            If Zeile.StartsWith("[") Then
                InSection = String.Equals(Zeile, "[" & Section & "]", StringComparison.OrdinalIgnoreCase)
                If InSection Then SectionEnd = i + 1
            ElseIf InSection And Zeile.Contains("=") Then
                SectionEnd = i + 1
                If String.Equals(Trim(Zeile.Substring(0, Zeile.IndexOf("="))), Key, StringComparison.OrdinalIgnoreCase) Then Return i
            End If
        Next
        Return -1
    End Function

    Public Function INI_Read_String(ByVal Section As String, ByVal Key As String, ByVal DefaultValue As String) As String
        If Not File.Exists(INI_Datei()) Then Return DefaultValue
        Dim Zeilen As New List(Of String)(File.ReadAllLines(INI_Datei()))
        Dim Index As Integer = INI_Finden(Zeilen, Section, Key, 0)
        If Index < 0 Then Return DefaultValue
        Return Zeilen(Index).Substring(Zeilen(Index).IndexOf("=") + 1)
    End Function

    ''' <summary>
    ''' Takes the leading number of the value the way Val does; a value with no number reads as 0.
    ''' Example: " 1234.5" gives 1234.
    ''' </summary>
    Public Function INI_Read_Integer(ByVal Section As String, ByVal Key As String, ByVal DefaultValue As Integer) As Integer
        Return CInt(Fix(Val(INI_Read_String(Section, Key, CStr(DefaultValue)))))
    End Function

    Public Function INI_Read_Boolean(ByVal Section As String, ByVal Key As String, ByVal DefaultValue As Boolean) As Boolean
        Return CBool(INI_Read_String(Section, Key, CStr(DefaultValue)))
    End Function

    ''' <summary>
    ''' Replaces only this key's value and keeps every other line; a missing section or key is added.
    ''' </summary>
    Public Sub INI_Write_String(ByVal Section As String, ByVal Key As String, ByVal Value As String)
        Dim Zeilen As New List(Of String)
        If File.Exists(INI_Datei()) Then Zeilen.AddRange(File.ReadAllLines(INI_Datei()))
        Dim SectionEnd As Integer
        Dim Index As Integer = INI_Finden(Zeilen, Section, Key, SectionEnd)
        If Index >= 0 Then
            Zeilen(Index) = Key & "=" & Value
        ElseIf SectionEnd >= 0 Then
            Zeilen.Insert(SectionEnd, Key & "=" & Value)
        Else
            Zeilen.Add("[" & Section & "]")
            Zeilen.Add(Key & "=" & Value)
        End If
        File.WriteAllLines(INI_Datei(), Zeilen)
    End Sub

    Public Sub INI_Write_Boolean(ByVal Section As String, ByVal Key As String, ByVal Value As Boolean)
        INI_Write_String(Section, Key, Value.ToString)
    End Sub

End Module
End Namespace
