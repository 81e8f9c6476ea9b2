' Asks the user to choose a file in an open-file dialog and loads it into
' objFileImportData.SettingData.FileData, storing the path, the whole text and the text split into
' lines. Read builds the dialog filter from getFilter, whose entries depend on the import request.
' It then opens the chosen file twice with the system default ANSI encoding, once for Data and
' once for LineData. It returns True only after both reads finish; a cancelled dialog returns
' False and leaves enmFileErrorCode unchanged, while a failure sets it before returning False.
Option Strict On
Option Explicit On
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV30
Imports System.Windows.Forms
Imports System.IO
Imports System.Text
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV30.Constant
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV30.Utility
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV30.Constant.FFixed
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV30.Data
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV30.Data.Info.Parameter
Namespace Global.DRADEVIO.bt.psa.v3.Library.FileImportLibV23.Utility
Friend Class FileReader
    Friend Shared Function Read _
        (ByVal objParentForm As Form _
        , ByVal objFileImportData As CFileImportData _
        , ByRef enmFileErrorCode As EFileErrorCode) _
        As Boolean

        Try
            'ファイルの指定をユーザーに行わせる
            Dim ofd As New OpenFileDialog

            'フィルタリング文字列設定
            ofd.Filter = getFilter(objFileImportData)
            'ダイアログ表示
            If (ofd.ShowDialog(objParentForm) = DialogResult.OK) Then

                '読み込み先の設定
                With objFileImportData.SettingData.FileData

                    ''' ファイル名設定
                    .Name = ofd.FileName

                    ' ファイルをシステムデフォルトの文字コードを想定して読み込み
                    'システムファイルでも読み込むので、必ずSJIS読み込みとする
                    Dim fsSjis As New System.IO.StreamReader(.Name, System.Text.Encoding.Default)
                    ''' データ設定
                    .Data = fsSjis.ReadToEnd()
                    'ファイルの読み込みが終了したので、ファイルを閉じる
                    fsSjis.Close()
                    fsSjis = Nothing

                    ' ファイル名が設定されていなければ終了
                    If (.Name = "") Then
                        Return False
                    End If

                    'システムファイルはshift-jisで保存されている前提で
                    'ファイルの内容を行単位でLineDataにいれる
                    Dim sysDoc As New StreamReader(.Name, System.Text.Encoding.Default)

                    ' LineData is reset here and then grown by one slot per line with ReDim
                    ' Preserve, so a three-line file ends as LineData(0 To 2) and an empty file
                    ' leaves it Nothing.
                    .LineData = Nothing
                    While (sysDoc.Peek() >= 0)
                        If (.LineData Is Nothing) Then
                            ReDim .LineData(0)
                        Else
                            ReDim Preserve .LineData(.LineData.GetUpperBound(0) + 1)
                        End If
                        .LineData(.LineData.GetUpperBound(0)) = sysDoc.ReadLine()
                    End While
                    'ファイルの読み込みが終わったので終了
                    sysDoc.Close()
                End With

                ' 終了
                Return True

            End If

            Return False

        Catch ex As IOException
            ' IOException, which includes a file held open by another process, maps to FILE_USE;
            ' any other exception maps to OTHER.
            enmFileErrorCode = EFileErrorCode.FILE_USE
            Return False
        Catch ex As Exception
            enmFileErrorCode = EFileErrorCode.OTHER
            Return False
        End Try

    End Function

    Private Shared Function getFilter(ByVal objFileImportData As CFileImportData) As String

        '変数宣言
        Dim strFilter As String = ""

        '全てのファイルの設定を設ける
        strFilter &= "全てのファイル(*.*)|*.*"
        strFilter &= "|PSDA形式(システムファイル)(*.bin)|*.bin"
        strFilter &= "|ﾃｷｽﾄ(ﾀﾌﾞ区切り)(*.txt)|*.txt"
        strFilter &= "|CSV(ｶﾝﾏ区切り)(*.csv)|*.csv"
        With objFileImportData.Request
            ' The LDIF and Lotus Notes entries are added except when the request is a TRACK import
            ' with TrackTypePassword set; in that case the dialog offers only the first four
            ' filters, and the first entry (all files) is selected by default.
            If Not (.ImportItem = Fixed.EImportItem.TRACK And _
                    .TrackRequestItems.TrackTypePassword) Then

                '** TrackTypePassWordのみ表示しないようにする 2011/07/23 追加start

                'トラックのパスワード取込みの場合以外は
                'LDIF、Lotus Notes Structured Textファイルも扱えるようにする
                strFilter &= "|LDIF(*.ldif , *.ldf)|*.ldif;*.ldf"
                strFilter &= "|Lotus Notes Structured Text(*)|*.*"

                '* TrackTypePassWordのみ表示しないようにする 2011/07/23 追加end

            End If
        End With

        'フィルタリング文字列設定
        Return strFilter

    End Function

End Class
End Namespace
