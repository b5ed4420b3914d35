''' <summary>
''' Reads a comma-separated file whose first line names the columns. A field in double quotes may
''' hold commas, line breaks and doubled quotes ("" for one ").
''' </summary>
Public Class C_CSV

    Public Shared Function Read(ByVal FileName As String) As DataTable
        Dim t As New DataTable
        Dim Text As String = IO.File.ReadAllText(FileName)
        Dim Row As New Generic.List(Of String)
        Dim Field As New System.Text.StringBuilder
        Dim Quoted As Boolean
        ' One step past the end, as if the text ended with a line break.
        For i As Integer = 0 To Text.Length
            Dim c As Char = If(i < Text.Length, Text(i), vbLf)
            If Quoted AndAlso c = """"c AndAlso i + 1 < Text.Length AndAlso Text(i + 1) = """"c Then
                Field.Append(c)
                i += 1
            ElseIf c = """"c Then
                Quoted = Not Quoted
            ElseIf Quoted OrElse (c <> ","c AndAlso c <> vbLf AndAlso c <> vbCr) Then
                Field.Append(c)
            ElseIf c <> vbCr Then
                Row.Add(Field.ToString)
                Field.Clear()
                If c = vbLf Then
                    If t.Columns.Count = 0 Then
                        Row.ForEach(Sub(n) t.Columns.Add(n.Trim))
                    ElseIf Row.Count > 1 OrElse Row(0) <> "" Then
                        t.Rows.Add(Row.ToArray)
                    End If
                    Row.Clear()
                End If
            End If
        Next
        Return t
    End Function

End Class
