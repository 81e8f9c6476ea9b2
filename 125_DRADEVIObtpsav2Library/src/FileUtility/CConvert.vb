' CConvCsv and CConvText split the text that an old-model device exports into a String(column, row)
' array, for the device import classes of the v2 DeviceImportLib.
Namespace FileUtility

    ''' <summary>
    ''' Comma-separated text: a field in double quotes may hold the delimiter, line breaks and
    ''' doubled quotes. With bTrim, the spaces around each unquoted field are removed.
    ''' </summary>
    Public Class CConvCsv
        Public Shared Sub ToArray(ByVal strText As String, ByVal strDelimiter As String, ByRef strArray As String(,), Optional ByVal bTrim As Boolean = False)
            Dim rows As New List(Of List(Of String))
            Dim row As New List(Of String)
            Dim field As New System.Text.StringBuilder
            Dim quoted As Boolean = False
            Dim wasQuoted As Boolean = False
            Dim text As String = If(strText, "")
            Dim i As Integer = 0

            While i < text.Length
                Dim c As Char = text(i)
                If quoted Then
                    If c = """"c Then
                        If i + 1 < text.Length AndAlso text(i + 1) = """"c Then
                            field.Append(""""c)
                            i += 1
                        Else
                            quoted = False
                        End If
                    Else
                        field.Append(c)
                    End If
                ElseIf c = """"c AndAlso field.ToString.Trim = "" Then
                    quoted = True
                    wasQuoted = True
                    field.Length = 0
                ElseIf String.CompareOrdinal(text, i, strDelimiter, 0, strDelimiter.Length) = 0 Then
                    row.Add(EndField(field, bTrim, wasQuoted))
                    wasQuoted = False
                    i += strDelimiter.Length - 1
                ElseIf c = ControlChars.Cr OrElse c = ControlChars.Lf Then
                    If c = ControlChars.Cr AndAlso i + 1 < text.Length AndAlso text(i + 1) = ControlChars.Lf Then i += 1
                    row.Add(EndField(field, bTrim, wasQuoted))
                    wasQuoted = False
                    rows.Add(row)
                    row = New List(Of String)
                Else
                    field.Append(c)
                End If
                i += 1
            End While
            If field.Length > 0 OrElse row.Count > 0 OrElse wasQuoted Then
                row.Add(EndField(field, bTrim, wasQuoted))
                rows.Add(row)
            End If
            strArray = CConvText.ToColumnRowArray(rows)
        End Sub

        Private Shared Function EndField(ByVal field As System.Text.StringBuilder, ByVal bTrim As Boolean, ByVal wasQuoted As Boolean) As String
            Dim s As String = field.ToString
            field.Length = 0
            If bTrim AndAlso Not wasQuoted Then s = s.Trim(" "c)
            Return s
        End Function
    End Class

    ''' <summary>
    ''' Delimited text without quoting: each line is one row, split at every delimiter.
    ''' </summary>
    Public Class CConvText
        Public Shared Sub ToArray(ByVal strText As String, ByVal strDelimiter As String, ByRef strArray As String(,))
            Dim rows As New List(Of List(Of String))
            Dim lines As String() = If(strText, "").Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(ControlChars.Lf)
            Dim count As Integer = lines.Length
            ' the line break after the last row ends it and starts no row of its own
            If count > 0 AndAlso lines(count - 1) = "" Then count -= 1
            For n As Integer = 0 To count - 1
                rows.Add(New List(Of String)(lines(n).Split(New String() {strDelimiter}, StringSplitOptions.None)))
            Next
            strArray = ToColumnRowArray(rows)
        End Sub

        ''' <summary>
        ''' Rows of fields into (column, row); a row shorter than the longest gets empty strings.
        ''' </summary>
        Friend Shared Function ToColumnRowArray(ByVal rows As List(Of List(Of String))) As String(,)
            Dim columns As Integer = 0
            For Each r As List(Of String) In rows
                columns = Math.Max(columns, r.Count)
            Next
            Dim result(columns - 1, rows.Count - 1) As String
            For y As Integer = 0 To rows.Count - 1
                For x As Integer = 0 To columns - 1
                    result(x, y) = If(x < rows(y).Count, rows(y)(x), "")
                Next
            Next
            Return result
        End Function
    End Class

End Namespace
