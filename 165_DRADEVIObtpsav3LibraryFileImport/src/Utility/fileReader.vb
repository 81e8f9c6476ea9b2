' Lets the user pick an import file and loads it into the import data's file settings. Read shows
' an OpenFileDialog filtered by getFilter. After OK it stores the path and reads the file twice
' with the system default encoding: once as whole text and once split into lines. Cancelling
' returns False without setting the error code. An IOException sets FILE_USE, and any other
' exception sets OTHER.
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.FFixed

Namespace Utility
#Region " 処理クラス "
    Friend Class FileReader

#Region "共用メソッド"

        ''' <summary>
        ''' ファイル読込処理
        ''' </summary>
        ''' <param name="objParentForm">親フォーム</param>
        ''' <param name="objFileImportData">ファイル取込データ</param>
        ''' <param name="enmFileErrorCode">エラーコード</param>
        ''' <returns>成否(True:成功/False:失敗)</returns>
        Friend Shared Function Read(ByVal objParentForm As Windows.Forms.Form, _
                                    ByVal objFileImportData As Data.CFileImportData, _
                                    ByRef enmFileErrorCode As EFileErrorCode) As Boolean

            Try
                Dim objDialog As Windows.Forms.OpenFileDialog = New Windows.Forms.OpenFileDialog

                objDialog.Filter = getFilter(objFileImportData)

                If objDialog.ShowDialog(objParentForm) = Windows.Forms.DialogResult.OK Then

                    With objFileImportData.SettingData.FileData
                        .Name = objDialog.FileName

                        Dim objRead As System.IO.StreamReader = New System.IO.StreamReader(.Name, System.Text.Encoding.Default)
                        Try
                            .Data = objRead.ReadToEnd
                        Finally
                            objRead.Close()
                        End Try
                        objRead = Nothing

                        If (.Name = "") Then
                            Return False
                        End If

                        Dim objLineRead As System.IO.StreamReader = New System.IO.StreamReader(.Name, System.Text.Encoding.Default)

                        Try
                            .LineData = Nothing

                            ' LineData is cleared first and grows by one slot per line, so an
                            ' empty file leaves it Nothing. ReadLine drops CR LF, CR or LF endings
                            ' alike.
                            While (objLineRead.Peek() >= 0)
                                If .LineData Is Nothing Then
                                    ReDim .LineData(0)
                                Else
                                    ReDim Preserve .LineData(.LineData.GetUpperBound(0) + 1)
                                End If
                                .LineData(.LineData.GetUpperBound(0)) = objLineRead.ReadLine()
                            End While
                        Finally
                            objLineRead.Close()
                        End Try
                    End With

                    Return True
                Else
                    Return False
                End If
            Catch ex As System.IO.IOException
                enmFileErrorCode = EFileErrorCode.FILE_USE
                Return False
            Catch ex As Exception
                enmFileErrorCode = EFileErrorCode.OTHER
                Return False
            End Try

        End Function

        ''' <summary>
        ''' フィルタの取得処理
        ''' </summary>
        ''' <param name="objFileImportData">ファイル取込データ</param>
        ''' <returns>フィルタ</returns>
        Private Shared Function getFilter(ByVal objFileImportData As Data.CFileImportData) As String

            Dim strFilter As String = ""

            strFilter &= "全てのファイル(*.*)|*.*"
            strFilter &= "|PSDA形式(システムファイル)(*.bin)|*.bin"
            strFilter &= "|ﾃｷｽﾄ(ﾀﾌﾞ区切り)(*.txt)|*.txt"
            strFilter &= "|CSV(ｶﾝﾏ区切り)(*.csv)|*.csv"

            With objFileImportData.Request
                ' Four entries are always listed, and the dialog opens on the first one, all
                ' files. LDIF and Lotus Notes entries are added except for a TRACK import with
                ' TrackTypePassword set. And evaluates both sides, so TrackRequestItems is always
                ' read.
                If (.ImportItem = EImportItem.TRACK And .TrackRequestItems.TrackTypePassword = True) Then
                Else
                    strFilter &= "|LDIF(*.ldif , *.ldf)|*.ldif;*.ldf"
                    strFilter &= "|Lotus Notes Structured Text(*)|*.*"
                End If
            End With

            Return strFilter

        End Function

#End Region

    End Class
#End Region
End Namespace
