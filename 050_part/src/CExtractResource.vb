' Dumps a form's visible text resources to a dated CSV file next to the executable, with one
' quoted row per form, control and list-view column. It also logs rows whose accelerator keys
' collide. DebugResource is the only public entry, and it does nothing unless DEBUG_ON here is set
' to True. WriteResourceToFile builds every row in memory, lets checkAccelarator scan that buffer
' for duplicate "&" keys, then appends the buffer to the main file. Every row has five columns:
' form full name, tab-index path, type name, name and text.
#Const DEBUG_ON = False
Imports System.IO

Public Class CExtractResource
    ''' <summary>
    ''' Delimiter placed between the already-quoted fields of each row.
    ''' </summary>
    Private Const separator As String = ","

    Public Shared Sub DebugResource(ByVal _form As Form)
#if DEBUG_ON then
        WriteResourceToFile(_form)
#end if
    End Sub

    Private Shared Sub WriteResourceToFile(ByVal _form As Form)
        ' The file name holds the startup folder and today's date, so each day has one file and
        ' later dumps that day are appended to it.
        Dim fileName As String = "{0}\resource_{1}.csv"
        fileName = String.Format(fileName, Application.StartupPath, Today.ToString("yyyyMMdd"))

        Dim f As FileStream
        Dim writer1, writer2 As StreamWriter
        Dim m As MemoryStream
        Try
            m = New MemoryStream()
            writer2 = New StreamWriter(m, System.Text.Encoding.Default)
            ' Header line such as "[Form1]"; checkAccelarator reads it back as the first line and
            ' copies it into the error file.
            writer2.WriteLine("[" & _form.Name & "]")
            myWriteFormText(writer2, _form)
            DebugResourceControls(writer2, getFormFullName(_form), "0", _form.Controls)
            ' Flushing pushes buffered text into the memory stream; without it checkAccelarator
            ' could read an incomplete buffer.
            writer2.Flush()
            checkAccelarator(m)
            m.Position = 0
            f = New FileStream(fileName, IO.FileMode.Append)
            m.WriteTo(f)
        Catch ex As Exception
        Finally
            Try
                If Not f Is Nothing Then
                    f.Close()
                    f = Nothing
                End If
                If Not writer1 Is Nothing Then
                    writer1.Close()
                    writer1 = Nothing
                End If
                If Not writer2 Is Nothing Then
                    writer2.Close()
                    writer2 = Nothing
                End If
                If Not m Is Nothing Then
                    m.Close()
                    m = Nothing
                End If
            Catch ex As Exception
            End Try
        End Try
    End Sub

    Private Shared Sub checkAccelarator(ByVal _stream As Stream)
        Dim reader As New StreamReader(_stream, System.Text.Encoding.Default)
        Dim accel As String
        Dim before As ArrayList = New ArrayList
        ' Rewinds the shared memory stream so reading starts at the header written by
        ' WriteResourceToFile.
        reader.BaseStream.Position = 0
        ' The header is not scanned; it only labels this form's block in the error file.
        Dim keyline As String = reader.ReadLine()
        Dim line As String = reader.ReadLine()
        While Not line Is Nothing
            ' Only rows containing "&" are collected, and the character after the first "&"
            ' anywhere in the row is taken as the accelerator.
            If line.IndexOf("&") > -1 Then
                before.Add(line)
            End If
            line = reader.ReadLine()
        End While
        Dim fileName_err As String = "{0}\resource_{1}_error.csv"
        fileName_err = String.Format(fileName_err, Application.StartupPath, Today.ToString("yyyyMMdd"))

        Dim acceletorTable As New Hashtable
        Dim i, l2 As Integer
        Dim sLine As String
        ' The first pass counts accelerators case-insensitively, so "&File" and "&find" both count
        ' under F, giving 2.
        For i = 0 To before.Count - 1
            sLine = CType(before(i), String)
            accel = sLine.Substring(sLine.IndexOf("&") + 1, 1).ToUpper
            If acceletorTable.Contains(accel) Then
                acceletorTable(accel) = CInt(acceletorTable(accel)) + 1
            Else
                acceletorTable(accel) = 1
            End If
        Next
        Dim parray As New ArrayList
        ' The second pass keeps every row whose character counted more than once, so both sides of
        ' a collision are reported in their original order.
        For l2 = 0 To before.Count - 1
            sLine = CType(before(l2), String)
            accel = sLine.Substring(sLine.IndexOf("&") + 1, 1).ToUpper
            If CInt(acceletorTable(accel)) > 1 Then
                parray.Add(sLine)
            End If
        Next
        If parray.Count > 0 Then
            Dim writer_err As StreamWriter
            Try
                ' Append mode lets collisions from several forms and runs on the same day
                ' accumulate in one error file.
                writer_err = New StreamWriter(fileName_err, True, System.Text.Encoding.Default)
                writer_err.WriteLine(keyline)
                Dim i2 As Integer
                For i2 = 0 To parray.Count - 1
                    writer_err.WriteLine(parray(i2))
                Next
            Catch ex As Exception
            Finally
                If Not writer_err Is Nothing Then
                    writer_err.Close()
                    writer_err = Nothing
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Writes a row for each visible control, then recurses into its children with a longer
    ''' tab-index path; invisible controls and everything inside them are skipped.
    ''' </summary>
    Private Shared Sub DebugResourceControls(ByVal out As StreamWriter, _
                                        ByVal col0 As String, _
                                        ByVal tabIndex As String, _
                                        ByVal _Controls As Control.ControlCollection)
        Dim j As Integer
        For j = 0 To _Controls.Count - 1
            Dim ctl As Control = _Controls(j)
            If ctl.Visible Then
                myWriteControl(out, col0, tabIndex, ctl)
                If Not ctl.Controls Is Nothing Then
                    ' The child path appends this control's TabIndex: under form path "0", a panel
                    ' with TabIndex 2 gives its children paths such as "0.2.5".
                    DebugResourceControls(out, col0, tabIndex.ToString & "." & ctl.TabIndex.ToString, ctl.Controls)
                End If
                ' List-view columns are written after the list's children and use the container's
                ' path, not the list view's own.
                If TypeOf ctl Is ListView Then
                    debugResourceListView(out, col0, tabIndex, CType(ctl, ListView))
                End If
            End If
        Next
    End Sub

    Private Shared Sub debugResourceListView(ByVal out As StreamWriter, _
                                                ByVal col0 As String, _
                                                ByVal tabIndex As String, _
                                                    ByVal _control As ListView)
        Dim i As Integer
        For i = 0 To _control.Columns.Count - 1
            Dim columnHeader As ColumnHeader = _control.Columns(i)
            myWriteListColumn(out, col0, tabIndex, _control.Name, columnHeader)
        Next
    End Sub

    Private Shared Sub myWriteControl(ByVal out As StreamWriter, _
                                        ByVal col0 As String, _
                                        ByVal tabIndex As String, _
                                        ByVal _control As Control)
        ' The second column is the parent path plus this control's TabIndex.
        Dim items() As String = New String() {col0, tabIndex & "." & _control.TabIndex, _
                        _control.GetType.Name, _control.Name, convCrLf(_control.Text)}
        setQuote(items)
        Dim sLine As String = String.Join(separator, items)
        If out Is Nothing Then
        Else
            out.WriteLine(sLine)
        End If
    End Sub

    Private Shared Sub myWriteFormText(ByVal out As StreamWriter, _
                                        ByVal _form As Form)
        ' The form row uses "0" as its path, matching the root path passed in for its controls.
        Dim items() As String = New String() {getFormFullName(_form), "0", _
                        _form.GetType.Name, _form.Name, convCrLf(_form.Text)}
        setQuote(items)
        Dim sLine As String = String.Join(separator, items)
        If out Is Nothing Then
        Else
            out.WriteLine(sLine)
        End If
    End Sub

    Private Shared Function getFormFullName(ByVal _form As Form) As String
        Dim type As Type = _form.GetType
        ' Uses the form's Name property, not its type name: namespace App with name Form1 gives
        ' "App.Form1".
        Dim sNewName As String = type.Namespace & "." & _form.Name
        Return sNewName
    End Function

    Private Shared Sub myWriteListColumn(ByVal out As StreamWriter, _
                                            ByVal col0 As String, _
                                            ByVal tabIndex As String, _
                                            ByVal name As String, _
                                            ByVal col As ColumnHeader)
        ' Each column row is named after the list view plus the column index, such as "lvItems.0".
        Dim items() As String = New String() {col0, tabIndex, _
                    col.GetType.Name, name & "." & col.Index.ToString, convCrLf(col.Text)}
        setQuote(items)
        Dim sLine As String = String.Join(separator, items)
        If out Is Nothing Then
        Else
            out.WriteLine(sLine)
        End If
    End Sub

    Private Shared Sub setQuote(ByVal _array() As String)
        If _array Is Nothing Then
            Exit Sub
        End If
        Dim i As Integer
        For i = 0 To _array.Length - 1
            ' Changes the caller's array in place: a"b becomes "a""b", wrapped in quotes.
            _array(i) = """" & Replace(_array(i), """", """""") & """"
        Next
    End Sub

    Private Shared Function convCrLf(ByVal _target As String) As String
        ' CRLF is replaced first so a Windows line break becomes one literal \n rather than two;
        ' any remaining lone CR or LF is converted next, keeping each row on one line.
        Dim wk As String = _target.Replace(Chr(13) & Chr(10), "\n")
        wk = wk.Replace(Chr(13), "\n")
        wk = wk.Replace(Chr(10), "\n")
        Return wk
    End Function
End Class
