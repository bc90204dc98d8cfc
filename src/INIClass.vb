' settings.ini 的讀寫: [section] 段落下的 key=value 行, 其餘各行原樣保留
Public Class INIClass
    ' 讀取 section 的 key; 檔案、段落或 key 不存在時傳回 ""
    Public Shared Function ReadIni(ByVal file As String, ByVal section As String, ByVal key As String) As String
        If Not IO.File.Exists(file) Then Return ""
        Dim lines As String() = IO.File.ReadAllLines(file)
        ' Passes Nothing for insertAt because reading only needs the index of the key line.
        Dim i As Integer = FindKey(lines, section, key, Nothing)
        If i < 0 Then Return ""
        ' The value is everything after the first '=', trimmed. For example, "password = a=b "
        ' gives "a=b". FindKey only returns lines whose '=' comes after the first character, so
        ' IndexOf here is at least 1.
        Return lines(i).Substring(lines(i).IndexOf("="c) + 1).Trim()
    End Function

    ' 寫入 section 的 key: 取代原有的值, 或加入 key 與段落; 檔案不存在時建立它
    Public Shared Sub WriteIni(ByVal file As String, ByVal section As String, ByVal key As String, ByVal value As String)
        Dim lines As New List(Of String)
        If IO.File.Exists(file) Then lines.AddRange(IO.File.ReadAllLines(file))
        Dim insertAt As Integer
        ' FindKey fills insertAt through ByRef, which tells this method where the existing section
        ' ends.
        Dim i As Integer = FindKey(lines, section, key, insertAt)
        If i >= 0 Then
            ' The whole line is rebuilt from the arguments, so the old spelling, case and spacing
            ' of the key are replaced.
            lines(i) = key & "=" & value
        ElseIf insertAt >= 0 Then
            ' Blank lines and comments that follow the section's last key stay below the new key.
            ' A section with no keys gets the key right after its header.
            lines.Insert(insertAt, key & "=" & value)
        Else
            ' The section does not exist, so a new header and key are appended at the end of the
            ' file.
            lines.Add("[" & section & "]")
            lines.Add(key & "=" & value)
        End If
        IO.File.WriteAllLines(file, lines)
    End Sub

    ' 傳回 key 所在行的索引 (沒有則 -1); insertAt 為段落中最後一個 key 之後的位置 (沒有此段落則 -1)
    Private Shared Function FindKey(ByVal lines As IList(Of String), ByVal section As String, ByVal key As String, ByRef insertAt As Integer) As Integer
        Dim inSection As Boolean = False
        insertAt = -1
        For i As Integer = 0 To lines.Count - 1
            Dim t As String = lines(i).Trim()
            ' A header switches inSection. The name is trimmed and compared ignoring case. If the
            ' section appears twice, both copies are searched and insertAt follows the later one.
            If t.StartsWith("[") AndAlso t.EndsWith("]") Then
                inSection = String.Equals(t.Substring(1, t.Length - 2).Trim(), section, StringComparison.OrdinalIgnoreCase)
                If inSection Then insertAt = i + 1
            ElseIf inSection AndAlso t.IndexOf("="c) > 0 Then
                If String.Equals(t.Substring(0, t.IndexOf("="c)).Trim(), key, StringComparison.OrdinalIgnoreCase) Then Return i
                insertAt = i + 1
            End If
        Next
        ' Also reached when the key exists only under other sections.
        Return -1
    End Function
End Class
