' Lets the user pick an import file and loads it into the FileData of the given CFileImportData.
' Read shows an OpenFileDialog whose filter comes from getFilter. It reads the chosen file once as
' a whole string and again line by line, both with Encoding.Default. Only then does it store the
' name, text and lines together. Cancel returns False without setting the error code. An
' IOException returns False with FILE_USE, and any other exception returns False with OTHER.
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Data
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Data.Info.Parameter
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.FFixed
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Utility
Imports System.IO

Namespace Utility
Friend Class FileReader

#Region " コンストラクタ "        '################################################################################
    '   コンストラクタ                                                                                      '
    '################################################################################


#End Region

#Region " メソッド "        '################################################################################
    '   メソッド                                                                                        '
    '################################################################################
    ''' <summary>
    ''' 読込み
    ''' </summary>
    ''' <param name="objParentForm"></param>
    ''' <param name="objFileImportData"></param>
    ''' <returns></returns>
    ''' <remarks>読込みに失敗しても、objFileImportWindowDataの内容を変更してはいけない。</remarks>
    Friend Shared Function Read(ByVal objParentForm As System.Windows.Forms.Form, _
                                ByVal objFileImportData As CFileImportData, _
                                ByRef enmFileErrorCode As EFileErrorCode) As Boolean
        Dim objFileOpen As System.Windows.Forms.OpenFileDialog
        Dim objFileStream As StreamReader
        Dim objReadStream As StreamReader
        Dim strName As String
        Dim strData As String
        Dim strLineData() As String

        Try

            objFileOpen = New System.Windows.Forms.OpenFileDialog
            objFileOpen.Filter = getFilter(objFileImportData)
            If objFileOpen.ShowDialog(CType(objParentForm, System.Windows.Forms.IWin32Window) _
                ) = System.Windows.Forms.DialogResult.OK Then
                With objFileImportData.SettingData.FileData

                    strName = objFileOpen.FileName()
                    ' The whole text is read and its reader closed before a second reader opens
                    ' the same file to split it into lines.
                    objFileStream = New StreamReader(strName, System.Text.Encoding.Default)
                    strData = objFileStream.ReadToEnd()
                    objFileStream.Close()
                    objFileStream = Nothing


                    If strName = "" Then
                        Return False
                    Else
                        objReadStream = New StreamReader(strName, System.Text.Encoding.Default)
                        strLineData = Nothing
                        ' Peek returns -1 at end of file, and each line grows the array by one
                        ' with ReDim Preserve. An empty file leaves strLineData as Nothing, and
                        ' that Nothing is stored in LineData.
                        Do While 0 <= objReadStream.Peek

                            If strLineData Is Nothing Then
                                ReDim strLineData(0)
                            Else
                                ReDim Preserve strLineData(strLineData.GetUpperBound(0) + 1)
                            End If

                            strLineData(strLineData.GetUpperBound(0)) = objReadStream.ReadLine()

                        Loop

                        objReadStream.Close()

                        ' Name, Data and LineData are written only after both reads finish. So an
                        ' exception in either read leaves the existing FileData values unchanged.
                        .Name = strName
                        .Data = strData
                        .LineData = strLineData

                    End If

                End With

                Return True

            Else
                Return False
            End If

        Catch ex As IOException
            ' The IOException Catch must stay before the general one, because VB runs the first
            ' Catch whose type matches.
            enmFileErrorCode = EFileErrorCode.FILE_USE
            Return False
        Catch ex As Exception
            enmFileErrorCode = EFileErrorCode.OTHER
            Return False
        End Try

    End Function

    ''' <summary>
    ''' フィルター
    ''' </summary>
    ''' <param name="objFileImportData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function getFilter(ByVal objFileImportData As CFileImportData) As String

        ' Builds the dialog filter as display|pattern pairs. Every constant after the first starts
        ' with a separator bar, so appending them in any order keeps the pairs aligned.
        Dim strFilter As String = ""

        Const strAllFile As String = "全てのファイル(*.*)|*.*"
        Const strPSDAFile As String = "|PSDA形式(システムファイル)(*.bin)|*.bin"
        Const strCsvFile As String = "|ﾃｷｽﾄ(ﾀﾌﾞ区切り)(*.txt)|*.txt"
        Const strCommaFile As String = "|CSV(ｶﾝﾏ区切り)(*.csv)|*.csv"
        Const strLdifFile As String = "|LDIF(*.ldif , *.ldf)|*.ldif;*.ldf"
        Const strLysFile As String = "|Lotus Notes Structured Text(*)|*.*"


        strFilter += strAllFile
        strFilter += strPSDAFile

        strFilter += strCsvFile
        strFilter += strCommaFile

        With objFileImportData.Request

            ' The LDIF entry and the entry after it are left out only when the import item is
            ' TRACK and TrackTypePassword is set. Otherwise all six entries are offered. And
            ' evaluates both sides here.
            If (.ImportItem = Fixed.EImportItem.TRACK) And _
                .TrackRequestItems.TrackTypePassword Then

            Else
                strFilter += strLdifFile
                strFilter += strLysFile
            End If

        End With

        Return strFilter

    End Function

#End Region

End Class
End Namespace
