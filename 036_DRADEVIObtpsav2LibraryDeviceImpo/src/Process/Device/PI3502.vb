' Imports the address book of a PI3502 device. GetData reads it as tab-separated text through the
' KMPSDAOldDevice import component into a (column, row) array. ImportAbbr turns rows marked as
' mail into Email scan entries and rows marked as G3 fax into Fax entries that carry an overseas
' setting. Which of the two kinds are kept depends on the Email and Fax request options, and the
' window handle is only passed on for search-key derivation. A nonzero device code is returned
' unchanged and any exception yields -1.
Imports DRADEVIO.bt.psa.v2.Library.FileUtility
Imports KMPSDAOldDevice
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Data.Info
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address.Parameter
Imports System
Imports Ime32Lib

Namespace Process.Device
    ''' <summary>
    ''' PI3502シータスモデルの装置設定値インポート処理クラス
    ''' </summary>
    Public Class PI3502

        ''' <summary>
        ''' CSVファイルよりデータを取得する時の列番号(配列番号)
        ''' </summary>
        ''' <remarks></remarks>
        Private Const FIELD_NO_COL As Integer = 0
        Private Const FIELD_EMAIL_DISP_COL As Integer = 1
        ''' <summary>
        ''' Holds the e-mail address on mail rows and the fax number on G3 fax rows; both kinds read
        ''' this one index.
        ''' </summary>
        Private Const FIELD_EMAIL_COL As Integer = 2
        ''' <summary>
        ''' Name column, used for the entry's name and for its search key.
        ''' </summary>
        Private Const FIELD_NAME_COL As Integer = 3
        Private Const FIELD_COMMUNICATIONMODE_COL As Integer = 4
        Private Const FIELD_DISTRIBUTION_COL As Integer = 5
        Private Const FIELD_FTP_COL As Integer = 6
        Private Const FIELD_FILE_FORMAT_COL As Integer = 7
        Private Const FIELD_CODING_METHOD_COL As Integer = 8
        ''' <summary>
        ''' Compared with the exact, case-sensitive text "Yes" to mark a fax entry as overseas.
        ''' </summary>
        Private Const FIELD_OVERSEA_COL As Integer = 9
        Private Const FIELD_SPEED_COL As Integer = 10
        Private Const FIELD_SUB_COL As Integer = 11
        Private Const FIELD_SEP_COL As Integer = 12
        Private Const FIELD_SID_PWD_COL As Integer = 13
        Private Const FIELD_BINARY_EXIST_COL As Integer = 14
        ''' <summary>
        ''' Type column whose value is matched against FIELD_COMM_MODE to choose the kind of entry.
        ''' </summary>
        Private Const FIELD_EMAIL_OR_FAX_COL As Integer = 15

        ''' <summary>
        ''' アドレス帳データインポート処理(PI3502)
        ''' </summary>
        ''' <param name="strIPAddress">IPアドレス</param>
        ''' <param name="strPassWord">暗証番号</param>
        ''' <param name="objAbbrDataCollection">アドレス帳データコレクション</param>
        ''' <param name="objAbbrRequestItems">アドレス帳インポート設定オブジェクト</param>
        ''' <returns>0:成功,1より大きい:失敗</returns>
        ''' <remarks></remarks>
        Public Shared Function ImportAbbr(ByVal strIPAddress As String, _
                                          ByVal strPassWord As String, _
                                          ByRef objAbbrDataCollection As CAbbrCollection, _
                                          ByVal objAbbrRequestItems As CAbbrRequestItems, ByVal handle As IntPtr) As Integer

            ' Filled ByRef by GetData as a (column, row) table; it is read only after GetData has
            ' returned 0.
            Dim strDataArray As String(,) = Nothing ' CSVデータの内容を格納する

            Try

                Dim intRetVal As Integer
                Dim i As Integer
                Dim lpAbbr As CAbbr
                Dim lpFcodeAbbr As CAbbr

                ' CSV Data 取得(20101011 追加)
                intRetVal = GetData(strIPAddress, strPassWord, strDataArray)
                ' A nonzero device result is returned before any row is read, so the collection
                ' stays untouched.
                If intRetVal <> 0 Then
                    Return intRetVal
                End If
                ' 読み込み結果格納用オブジェクト作成
                For i = 0 To strDataArray.GetUpperBound(1)

                    ' Every row from index 0 is examined. The type cell's text is compared with
                    ' the enum's numeric values, so "1" selects mail and "2" selects G3 fax, and
                    ' any other value adds nothing.
                    Select Case strDataArray(FIELD_EMAIL_OR_FAX_COL, i)
                        Case FIELD_COMM_MODE.COMM_MAIL_MODE
                            ' Mail rows are kept only when the Email request option is on.
                            If objAbbrRequestItems.SendModeOptions.Email Then

                                lpAbbr = New CAbbr

                                With lpAbbr
                                    .SearchKey = SearchKeySetting.GetSearchKey(handle, strDataArray(FIELD_NAME_COL, i), objAbbrRequestItems.SendModeOptions.IsJapan)
                                    .Name = strDataArray(FIELD_NAME_COL, i)

                                    With .SendConfiguration
                                        .SendGroup = "Scan"
                                        With .AddressInfo
                                            .SendMode = "Email"
                                            With .EmailMode
                                                ' The address is taken from the e-mail column, and
                                                ' the name and search key from the name column
                                                ' above.
                                                .ToInfo = strDataArray(FIELD_EMAIL_COL, i)
                                            End With
                                        End With
                                    End With
                                End With
                                objAbbrDataCollection.Add(lpAbbr)
                            End If
                        Case FIELD_COMM_MODE.COMM_G3_FAX_MODE
                            ' G3 fax rows are kept only when the Fax request option is on.
                            If objAbbrRequestItems.SendModeOptions.Fax Then
                                lpFcodeAbbr = New CAbbr

                                With lpFcodeAbbr
                                    .SearchKey = SearchKeySetting.GetSearchKey(handle, strDataArray(FIELD_NAME_COL, i), objAbbrRequestItems.SendModeOptions.IsJapan)
                                    .Name = strDataArray(FIELD_NAME_COL, i)

                                    With .SendConfiguration
                                        .SendGroup = "Fax"
                                        With .AddressInfo
                                            .SendMode = "Fax"
                                            With .FaxMode
                                                ' The fax number comes from the same column that
                                                ' mail rows use for their address.
                                                .PhoneNumber = strDataArray(FIELD_EMAIL_COL, i)
                                            End With
                                        End With
                                    End With

                                    With .FaxConfiguration
                                        With .FaxCommonMode
                                            ' Only "Yes" turns on both IsFaxCapability and
                                            ' IsOverseas; any other text, including "yes" or an
                                            ' empty cell, sets IsOverseas to False and leaves
                                            ' IsFaxCapability as it was created.
                                            If strDataArray(FIELD_OVERSEA_COL, i) = "Yes" Then
                                                .IsFaxCapability = True
                                                .IsOverseas = True
                                            Else
                                                .IsOverseas = False
                                            End If
                                        End With
                                    End With
                                End With

                                ' A fresh CAbbr is built for each kept row, so no two entries
                                ' share an object.
                                objAbbrDataCollection.Add(lpFcodeAbbr)
                            End If
                    End Select

                Next i

                ' 0 is returned after all rows have been visited, whether or not anything was
                ' added.
                Return 0

            Catch ex As Exception
                ' Any exception while building entries ends the import with -1; entries added
                ' before the failure stay in the caller's collection, because Add works on it
                ' directly.
                Return -1

            Finally
            End Try
        End Function

        ''' <summary>
        ''' PI3502に登録されているデータを取得
        ''' </summary>
        ''' <param name="strIPAddress">装置IPアドレス</param>
        ''' <param name="strDataArray">CSVデータ記録用配列</param>
        ''' <returns>0:成功,1より大きい:失敗</returns>
        ''' <remarks></remarks>
        Private Shared Function GetData(ByVal strIPAddress As String, _
                                        ByVal strPassWord As String, _
                                        ByRef strDataArray As String(,)) As Integer
            Dim lpMFP As CImport
            Dim strCsv As String = ""
            Dim ret As Integer
            ' A new import component is created for each call and released after the single read.
            lpMFP = New CImportClass()
            ' The device call fills strCsv through its last argument and reports success as 0.
            ret = lpMFP.Import_PI3502_Abbr(strIPAddress, strPassWord, strCsv)
            lpMFP = Nothing

            If ret <> 0 Then
                Return ret
            End If

            ' Despite the variable's name, the text is split on tab characters through CConvText,
            ' not on commas.
            CConvText.ToArray(strCsv, vbTab, strDataArray)

            Return 0
        End Function

        ''' <summary>
        ''' 通信モードの種類
        ''' </summary>
        ''' <remarks>確実ではない</remarks>
        Private Enum FIELD_COMM_MODE
            ''' <summary>
            ''' No row with this value is imported, since the Select Case in ImportAbbr has no
            ''' branch for it.
            ''' </summary>
            COMM_NONE_MODE = 0
            ''' <summary>
            ''' A type cell value of 1 marks a mail destination.
            ''' </summary>
            COMM_MAIL_MODE = 1
            ''' <summary>
            ''' A type cell value of 2 marks a G3 fax destination.
            ''' </summary>
            COMM_G3_FAX_MODE = 2
        End Enum

    End Class
End Namespace
