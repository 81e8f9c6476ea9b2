' Imports the address book of a TSS2 device. GetData reads it as CSV text through the
' KMPSDAOldDevice import component into a (column, row) array. ImportAbbr turns qualifying rows
' into Email, Internet fax or FTP scan entries. A row qualifies when its column 2 reads "TAN" and
' its column 4 names one of three destination types; each type is kept only if its request option
' is on. Names and search keys come from column 3 and every destination from column 5, while
' device errors return their nonzero code, exceptions return -1, and a completed pass returns 0.
Imports DRADEVIO.bt.psa.v2.Library.FileUtility
Imports KMPSDAOldDevice
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Data.Info
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address.Parameter
Imports System
Imports Ime32Lib

Namespace Process.Device
    ''' <summary>
    ''' TSS2シータスモデルの装置設定値インポート処理クラス
    ''' </summary>
    Public Class TSS2

#Region "Declaration"
        ''' <summary>
        ''' CSVファイルよりデータを取得するときの列番号(配列番号)
        ''' </summary>
        ''' <remarks></remarks>
        Private Const FIELD_ONE_TOUCH_NO As Integer = 0
        Private Const FIELD_INDEX_NAME As Integer = 1
        Private Const FIELD_SUB_INDEX As Integer = 2
        Private Const FIELD_ONE_TOUCH_TYPE As Integer = 3
        Private Const FIELD_DEST_ONE_TOUCH_NAME As Integer = 4
        Private Const FIELD_COM_MODE As Integer = 5
        Private Const FIELD_DEST_DATA As Integer = 6
        Private Const FIELD_SERVER_DIRECTORY As Integer = 7
        Private Const FIELD_REPLY_ADDRESS As Integer = 8
        Private Const FIELD_URL_ADDRESS As Integer = 9
#End Region

#Region "ImportAbbr"

        ''' <summary>
        ''' アドレス帳データを読み込む
        ''' </summary>
        ''' <param name="strIPAddress">装置のIPAddress</param>
        ''' <param name="strPassWord">Param</param>
        ''' <param name="objAbbrDataCollection">CAbbrCollection</param>
        ''' <param name="objAbbrRequestItems">CAbbrRequestItems</param>
        ''' <returns>int</returns>
        ''' <remarks></remarks>
        Public Shared Function ImportAbbr(ByVal strIPAddress As String, _
                                          ByVal strPassWord As String, _
                                          ByRef objAbbrDataCollection As CAbbrCollection, _
                                          ByVal objAbbrRequestItems As CAbbrRequestItems, ByVal handle As IntPtr) As Integer

            ' Filled ByRef by GetData as a (column, row) table; it is read only after GetData has
            ' returned 0.
            Dim strDataArray As String(,) = Nothing ' CSVデータの内容を格納する

            Try
                Dim intRetVal As Integer ' 処理常時実行結果格納用
                Dim i As Integer
                Dim lpAbbr As CAbbr
                Dim lpIFaxAbbr As CAbbr
                Dim lpFTPAbbr As CAbbr

                ' CSV Data 取得
                intRetVal = GetData(strIPAddress, strPassWord, strDataArray)
                ' A nonzero device result is returned before any row is read, so the collection
                ' stays untouched.
                If intRetVal <> 0 Then
                    Return intRetVal
                End If
                ' 全行数ループ
                For i = 2 To strDataArray.GetUpperBound(1)
                    ' Rows 0 and 1 are never read. Of the rest, only rows whose column 2 equals
                    ' "TAN" in any letter case and whose column 4 is not empty are considered; all
                    ' three tests are plain string comparisons.
                    If strDataArray(2, i) <> "" And strDataArray(4, i) <> "" AndAlso strDataArray(2, i).ToUpper = "TAN".ToUpper Then
                        ' Column 4 is matched case-insensitively against three fixed type names; a
                        ' row with any other type is skipped without error.
                        Select Case strDataArray(4, i).ToUpper
                            Case "PC(Email)".ToUpper
                                ' Email entries are kept only when the Email request option is on.
                                If objAbbrRequestItems.SendModeOptions.Email Then
                                    lpAbbr = New CAbbr

                                    With lpAbbr
                                        ' The name in column 3 serves both as the search-key
                                        ' source and as the entry's name, the same for all three
                                        ' types.
                                        .SearchKey = SearchKeySetting.GetSearchKey(handle, strDataArray(3, i), objAbbrRequestItems.SendModeOptions.IsJapan)
                                        .Name = strDataArray(3, i)

                                        With .SendConfiguration
                                            .SendGroup = "Scan"
                                            With .AddressInfo
                                                .SendMode = "Email"
                                                With .EmailMode
                                                    ' Column 5 holds the destination for every type: the
                                                    ' mail address here, and the Internet fax address
                                                    ' and FTP server address below.
                                                    .ToInfo = strDataArray(5, i)
                                                End With
                                            End With
                                        End With
                                    End With
                                    objAbbrDataCollection.Add(lpAbbr)
                                End If
                            Case "Internet Fax".ToUpper
                                ' Internet fax entries are kept only when the IFax request option
                                ' is on.
                                If objAbbrRequestItems.SendModeOptions.IFax Then

                                    lpIFaxAbbr = New CAbbr

                                    With lpIFaxAbbr
                                        .SearchKey = SearchKeySetting.GetSearchKey(handle, strDataArray(3, i), objAbbrRequestItems.SendModeOptions.IsJapan)
                                        .Name = strDataArray(3, i)

                                        With .SendConfiguration
                                            .SendGroup = "Scan"
                                            With .AddressInfo
                                                .SendMode = "Ifax"
                                                With .IfaxMode
                                                    .ToInfo = strDataArray(5, i)
                                                End With
                                            End With
                                        End With
                                    End With
                                    objAbbrDataCollection.Add(lpIFaxAbbr)
                                End If
                            Case "ScanToFTP(Client)".ToUpper
                                ' FTP entries are kept only when the FTP request option is on.
                                If objAbbrRequestItems.SendModeOptions.FTP Then
                                    lpFTPAbbr = New CAbbr

                                    With lpFTPAbbr
                                        .SearchKey = SearchKeySetting.GetSearchKey(handle, strDataArray(3, i), objAbbrRequestItems.SendModeOptions.IsJapan)
                                        .Name = strDataArray(3, i)

                                        With .SendConfiguration
                                            .SendGroup = "Scan"
                                            With .AddressInfo
                                                .SendMode = "Ftp"
                                                With .FtpServerMode
                                                    ' Only the server address comes from the device; the
                                                    ' login is fixed to anonymous on port 21, with
                                                    ' active mode and no proxy, so no password or
                                                    ' directory is imported.
                                                    .Address = strDataArray(5, i)
                                                    .User = "anonymous"
                                                    .IsAnonymous = True
                                                    .PortNo = "21"
                                                    .IsPassive = False
                                                    .IsProxy = False
                                                End With
                                            End With
                                        End With
                                    End With
                                    ' Each kept row adds its own new CAbbr to the caller's
                                    ' collection.
                                    objAbbrDataCollection.Add(lpFTPAbbr)
                                End If
                        End Select
                    End If
                Next i

                ' 0 is returned after all rows have been visited, even if nothing was added.
                Return 0
            Catch ex As Exception
                'ログへ出力してもいい
                Return -1
            Finally
                ' Clearing the array in Finally happens on every exit path, including error
                ' returns.
                strDataArray = Nothing
            End Try
        End Function
#End Region

#Region "getData"
        ''' <summary>
        ''' TSS2に登録されているデータを取得
        ''' </summary>
        ''' <param name="strIPAddress">装置IPアドレス</param>
        ''' <param name="strDataArray">CSVデータ記録用配列</param>
        ''' <returns>0:成功,1より大きい:失敗</returns>
        ''' <remarks></remarks>
        Private Shared Function GetData(ByVal strIPAddress As String, _
                                        ByVal strPassWord As String, _
                                        ByRef strDataArray As String(,)) As Integer

            Dim lpMFP As KMPSDAOldDevice.CImport
            Dim strCsv As String = ""
            Dim ret As Integer
            ' A new import component is created for each call and released straight after the
            ' single read.
            lpMFP = New KMPSDAOldDevice.CImportClass
            ' The device call fills strCsv through its last argument and reports success as 0.
            ret = lpMFP.Import_TSS2_Abbr(strIPAddress, strPassWord, strCsv)
            lpMFP = Nothing

            If ret <> 0 Then
                Return ret
            End If

            ' The CSV text is split on commas into the (column, row) table that ImportAbbr
            ' indexes.
            CConvCsv.ToArray(strCsv, ",", strDataArray, True)

            ' Reached only after a 0 device result, so a successful read always returns 0.
            Return 0
        End Function
#End Region

    End Class
End Namespace
