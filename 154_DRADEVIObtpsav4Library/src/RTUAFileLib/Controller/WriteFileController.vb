' Builds the export text from the registered user and track records through DataConverter and
' saves it either as plain text or, for a .bin path, as bytes enciphered with a password typed
' into a dialog. Execute and Execute2 follow the same order: choose the save path, ask once for a
' bio group number when a record carries biometric data, append the user text and then the track
' text, and finally encipher or write directly. They differ only in which hashtable keys trigger
' the group-number dialog. Cancelling any dialog ends the export without writing.
Imports weltarel.Michigan.Common.Utility
Imports DRADEVIO.bt.psa.v4.Library.RTUAFileLib.GUI
Imports DRADEVIO.bt.psa.v4.Library.RTUAFileLib.Utility

Namespace RTUAFileLib.Controller

    ''' <summary>
    ''' RTUA編集結果をファイルに書き込む処理を表す
    ''' </summary>
    ''' <remarks></remarks>
    Public Class WriteFileController

        ''' <summary>
        ''' 登録されているユーザ情報が保存されている場所
        ''' </summary>
        ''' <remarks></remarks>
        Private m_RegisteredDatasArray As List(Of Hashtable)

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <param name="registeredDatas">登録されているユーザ情報</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal registeredDatas As List(Of Hashtable))
            ' The list is stored as given and read only when Execute or Execute2 runs.
            Me.m_RegisteredDatasArray = registeredDatas
        End Sub

        ''' <summary>
        ''' RTUAファイル書き込み処理を実行する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Execute2()
            ' getFilePath returns an empty string on Cancel; either check ends the export before
            ' any text is built.
            Dim filePath As String = getFilePath()
            If filePath Is Nothing Then
                Exit Sub
            End If

            If "".Equals(filePath) Then
                Exit Sub
            End If

            Dim rtuaTxtString As New Text.StringBuilder

            Dim bioGroupNo As String = ""
            Using bioDialog As FBioGroupNumber = New FBioGroupNumber
            For i As Integer = 0 To Me.m_RegisteredDatasArray.Count - 1
                Dim ht As Hashtable = Nothing
                ht = Me.m_RegisteredDatasArray(i)
                ' A non-empty BioData or BioData2 value triggers the group-number dialog, and Exit
                ' For makes sure it is shown at most once. With no such record, bioGroupNo stays
                ' empty.
                If (Me.m_RegisteredDatasArray(i).Item("BioData") IsNot Nothing AndAlso (Me.m_RegisteredDatasArray(i).Item("BioData").ToString().Length > 0)) OrElse (Me.m_RegisteredDatasArray(i).Item("BioData2") IsNot Nothing AndAlso (Me.m_RegisteredDatasArray(i).Item("BioData2").ToString().Length > 0)) Then

                    ' Cancelling here returns before anything is written.
                    If bioDialog.ShowDialog() <> DialogResult.OK Then
                        Return
                    End If
                    bioGroupNo = bioDialog.txtBioGroupNumber.Text.Trim()
                    Exit For
                End If
                ht = Nothing
            Next
            End Using

            ' Users are appended before tracks in the same builder, and that order becomes the
            ' file's order.
            DataConverter.ColUserToStrText(Me.m_RegisteredDatasArray, rtuaTxtString, bioGroupNo)
            DataConverter.ColTrackToStrText(Me.m_RegisteredDatasArray, rtuaTxtString)

            Using setCryptoKey As FSetCryptoKey = New FSetCryptoKey

            '暗号化ByteColumn
            Dim byteColumn() As Byte = System.Text.Encoding.UTF8.GetBytes(rtuaTxtString.ToString())
            Dim am As FuncDecode = New FuncDecode()

            Dim resourceMessage As String
            resourceMessage = ResourceUtility.GetResourceMessage("Message.FileExport")

            'ファイル拡張子はBINか？
            If (System.IO.Path.GetExtension(filePath).ToLower() = ".bin") Then
                If setCryptoKey.ShowDialog() <> DialogResult.OK Then
                    Return
                End If
                ' The UTF-8 bytes of the text are enciphered with the password; the plain text is
                ' not written in this branch.
                byteColumn = am.FileCipher(byteColumn, CType(setCryptoKey.Password, String))

                FileWriter.FuncDecodeTextWrite(filePath, byteColumn)
                MessageBox.Show(resourceMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                FileWriter.TextWrite(filePath, rtuaTxtString.ToString())
                MessageBox.Show(resourceMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            End Using
        End Sub

        ''' <summary>
        ''' RTUAファイル書き込み処理を実行する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Execute()
            Dim filePath As String = Me.getFilePath()
            If filePath Is Nothing Then
                Exit Sub
            End If

            If "".Equals(filePath) Then
                Exit Sub
            End If

            Dim rtuaTxtString As New Text.StringBuilder

            Dim bioGroupNo As String = ""
            Using bioDialog As FBioGroupNumber = New FBioGroupNumber
            Dim n As Integer = 0

            For i As Integer = 0 To Me.m_RegisteredDatasArray.Count - 1
                Dim ht As Hashtable = Nothing
                ht = Me.m_RegisteredDatasArray(i)
                ' Unlike Execute2, only BioData is checked here. The counter n lets the dialog
                ' appear only for the first matching record while the loop keeps running.
                If Me.m_RegisteredDatasArray(i).Item("BioData") IsNot Nothing AndAlso (Me.m_RegisteredDatasArray(i).Item("BioData").ToString().Length > 0) Then
                    n += 1
                    If n = 1 Then ' first occurence shows the dialog
                        If bioDialog.ShowDialog() <> DialogResult.OK Then
                            Return
                        End If
                        bioGroupNo = bioDialog.txtBioGroupNumber.Text.Trim()
                    End If
                End If
                ht = Nothing
            Next
            End Using

            DataConverter.ColUserToStrText(Me.m_RegisteredDatasArray, rtuaTxtString, bioGroupNo)
            DataConverter.ColTrackToStrText(Me.m_RegisteredDatasArray, rtuaTxtString)

            Using setCryptoKey As FSetCryptoKey = New FSetCryptoKey

            '暗号化ByteColumn
            Dim byteColumn() As Byte = System.Text.Encoding.UTF8.GetBytes(rtuaTxtString.ToString())

            Dim am As FuncDecode = New FuncDecode()

            Dim resourceMessage As String
            resourceMessage = ResourceUtility.GetResourceMessage("Message.FileExport")

            'ファイル拡張子はBINか？
            If (System.IO.Path.GetExtension(filePath).ToLower() = ".bin") Then
                ' Cancelling the password dialog ends the export without writing.
                If setCryptoKey.ShowDialog() <> DialogResult.OK Then
                    Return
                End If

                byteColumn = am.FileCipher(byteColumn, CType(setCryptoKey.Password, String))

                FileWriter.FuncDecodeTextWrite(filePath, byteColumn)
                MessageBox.Show(resourceMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                FileWriter.TextWrite(filePath, rtuaTxtString.ToString())
                MessageBox.Show(resourceMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            End Using
        End Sub


        ''' <summary>
        ''' 選択されたファイルパスを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function getFilePath() As String
            ' Only BIN and TXT filter pairs are offered here, with no all-files entry.
            Dim dialog As New SaveFileDialog()
            Dim bin As String = ResourceUtility.GetResourceMessage("Message.BIN")
            Dim txt As String = ResourceUtility.GetResourceMessage("Message.TXT")
            dialog.Filter = bin + "|" + txt
            Try
                ' Only Cancel maps to the empty string that the callers test for.
                If dialog.ShowDialog() = DialogResult.Cancel Then
                    Return ""
                Else
                    Return dialog.FileName
                End If
            Finally
                ' The Finally block disposes the dialog on both return paths.
                dialog.Dispose()
                dialog = Nothing
            End Try
        End Function

    End Class

End Namespace
