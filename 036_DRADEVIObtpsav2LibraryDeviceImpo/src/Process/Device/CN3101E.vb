' Reads a CN3101E device's address book as CSV and turns its one-touch destinations into e-mail,
' Internet fax or FTP client CAbbr entries. ImportAbbr calls GetData, which fetches the raw CSV
' text through CImportClass and converts it into an array indexed as (column, row). It then
' filters rows by type and communication mode, and the SendModeOptions flags decide which modes
' create entries. Search keys are derived from each destination's name through SearchKeySetting,
' using the supplied handle.
Imports System.Data.OleDb

Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Data.Info
Imports DRADEVIO.bt.psa.v2.Library.FileUtility

Namespace Process.Device

    ''' <summary>
    ''' Stateless; every member is Shared, and each ImportAbbr call works only on its own data
    ''' array.
    ''' </summary>
    Public Class CN3101E

#Region "定数/列挙定義"

        ''' <summary>
        ''' These are column indexes into the first dimension of the data array. Only the type,
        ''' name, mode and destination columns are read.
        ''' </summary>
        Private Const FIELD_ONE_TOUCH_NO As Integer = 0
        Private Const FIELD_INDEX_NAME As Integer = 1
        Private Const FIELD_ONE_TOUCH_TYPE As Integer = 2
        Private Const FIELD_DEST_ONE_TOUCH_NAME As Integer = 3
        Private Const FIELD_COM_MODE As Integer = 4
        Private Const FIELD_DEST_DATA As Integer = 5
        Private Const FIELD_SERVER_DIRECTORY As Integer = 6
        Private Const FIELD_REPLY_ADDRESS As Integer = 7
        Private Const FIELD_URL_ADDRESS As Integer = 8
        Private Const FIELD_EMAIL_NOTIFICATION As Integer = 9
        Private Const FIELD_NOTIFICATION_ADDRESS As Integer = 10
        Private Const FIELD_USER_NAME As Integer = 11
        Private Const FIELD_PASSWORD As Integer = 12
        Private Const FIELD_USE_PROXY As Integer = 13
        Private Const FIELD_PORT_NUMBER As Integer = 14

#End Region

#Region "Publicメソッド(CSV入力用)"

        ''' <summary>
        ''' Returns 0 on success, GetData's code if the device import fails, or -1 on any exception.
        ''' Entries are added in row order.
        ''' </summary>
        Public Overloads Shared Function ImportAbbr(ByVal strIPAddress As String, _
                                                    ByVal strPassWord As String, _
                                                    ByRef objAbbrDataCollection As CAbbrCollection, _
                                                    ByVal objAbbrRequestItems As CAbbrRequestItems, _
                                                    ByVal handle As IntPtr) As Integer
            Dim intCurrentRow As Integer
            Dim funcRet As Integer
            Dim strDataArray(,) As String = Nothing

            ' Exceptions during row processing become -1; entries added before the exception
            ' remain in the collection.
            Try

                ' ********************************************************************************
                ' * データの取得
                ' ********************************************************************************
                funcRet = GetData(strIPAddress, strPassWord, strDataArray)

                ' データ取得不可の場合は終了する
                If funcRet <> 0 Then
                    ' A non-zero device code is passed straight back with the collection
                    ' untouched.
                    Return funcRet
                End If

                ' ********************************************************************************
                ' * アドレス帳情報のセット
                ' ********************************************************************************

                For intCurrentRow = 2 To strDataArray.GetUpperBound(1)
                    ' Columns 2 and 4 are the one-touch type and communication mode. Rows with
                    ' either cell empty are skipped. Rows 0 and 1 are never read, because the loop
                    ' starts at row 2.
                    If strDataArray(2, intCurrentRow) <> "" And strDataArray(4, intCurrentRow) <> "" Then
                        ' Only rows whose type is "TAN", compared case-insensitively through
                        ' ToUpper on both sides, are imported.
                        If strDataArray(2, intCurrentRow).ToUpper() = "TAN".ToUpper() Then
                            ' Modes are matched upper-cased, so "pc(email)" and "PC(Email)" both
                            ' hit the e-mail case; any mode not listed is ignored.
                            Select Case strDataArray(4, intCurrentRow).ToUpper()

                                Case "PC(Email)".ToUpper()
                                    ' E-mailデータをセットする
                                    If objAbbrRequestItems.SendModeOptions.Email Then

                                        '-----------------------------------------------------------------------------------------------------------
                                        Dim objAbbr As New CAbbr
                                        With objAbbr
                                            ' The search key is computed from the destination
                                            ' name, not from a column in the row.
                                            .SearchKey = SearchKeySetting.GetSearchKey(handle, strDataArray(FIELD_DEST_ONE_TOUCH_NAME, intCurrentRow), objAbbrRequestItems.SendModeOptions.IsJapan)
                                            .Name = strDataArray(FIELD_DEST_ONE_TOUCH_NAME, intCurrentRow)
                                            With .SendConfiguration
                                                .SendGroup = "Scan"
                                                With .AddressInfo
                                                    .SendMode = "Email"
                                                    With .EmailMode
                                                        .ToInfo = strDataArray(FIELD_DEST_DATA, intCurrentRow)
                                                    End With
                                                End With
                                            End With
                                        End With
                                        ' アドレス帳オブジェクトを追加する
                                        objAbbrDataCollection.Add(objAbbr)
                                    End If

                                ' Internet fax entries share the "Scan" send group with e-mail and
                                ' FTP.
                                Case "Internet Fax".ToUpper()
                                    If objAbbrRequestItems.SendModeOptions.IFax Then

                                        '-----------------------------------------------------------------------------------------------------------
                                        Dim objAbbr As New CAbbr
                                        With objAbbr
                                            .SearchKey = SearchKeySetting.GetSearchKey(handle, strDataArray(FIELD_DEST_ONE_TOUCH_NAME, intCurrentRow), objAbbrRequestItems.SendModeOptions.IsJapan)
                                            .Name = strDataArray(FIELD_DEST_ONE_TOUCH_NAME, intCurrentRow)
                                            With .SendConfiguration
                                                .SendGroup = "Scan"
                                                With .AddressInfo
                                                    .SendMode = "Ifax"
                                                    With .IfaxMode
                                                        .ToInfo = strDataArray(FIELD_DEST_DATA, intCurrentRow)
                                                    End With
                                                End With
                                            End With
                                        End With
                                        ' アドレス帳オブジェクトを追加する
                                        objAbbrDataCollection.Add(objAbbr)
                                    End If

                                ' Client-mode FTP rows supply only an address here; the remaining
                                ' FTP settings below are fixed defaults, and the row's own user,
                                ' password, proxy and port columns are not read.
                                Case "ScanToFTP(Client)".ToUpper()
                                    If objAbbrRequestItems.SendModeOptions.FTP Then

                                        '-----------------------------------------------------------------------------------------------------------
                                        Dim objAbbr As New CAbbr
                                        With objAbbr
                                            .SearchKey = SearchKeySetting.GetSearchKey(handle, strDataArray(FIELD_DEST_ONE_TOUCH_NAME, intCurrentRow), objAbbrRequestItems.SendModeOptions.IsJapan)
                                            .Name = strDataArray(FIELD_DEST_ONE_TOUCH_NAME, intCurrentRow)
                                            With .SendConfiguration
                                                .SendGroup = "Scan"
                                                With .AddressInfo
                                                    .SendMode = "Ftp"
                                                    With .FtpServerMode
                                                        ' The destination column holds the FTP host for this
                                                        ' mode, just as it holds the mail address for e-mail
                                                        ' rows.
                                                        .Address = strDataArray(FIELD_DEST_DATA, intCurrentRow)
                                                        'ユーザー名
                                                        .User = "anonymous"
                                                        'ログインブル
                                                        .IsAnonymous = True
                                                        'ポート番号
                                                        .PortNo = "21"
                                                        ' PASVモード
                                                        .IsPassive = False
                                                        '代理サーバーを使用する
                                                        .IsProxy = False
                                                    End With
                                                End With
                                            End With
                                        End With
                                        ' アドレス帳オブジェクトを追加する
                                        objAbbrDataCollection.Add(objAbbr)
                                    End If
                            End Select
                        End If
                    End If
                Next

                ' 0 is returned even if no row matched.
                Return 0

            Catch ex As Exception

                Return (-1)

            Finally

                ' Runs on every exit path, so the parsed array is released after each call.
                Erase strDataArray

            End Try

        End Function

        ''' <summary>
        ''' データ取得処理
        ''' </summary>
        ''' <param name="strIPAddress">IPアドレス</param>
        ''' <param name="strPassWord">パスワード</param>
        ''' <param name="strDataArray">データ配列</param>
        ''' <returns>処理結果</returns>
        ''' <remarks></remarks>
        Private Overloads Shared Function GetData(ByVal strIPAddress As String, _
                                                  ByVal strPassWord As String, _
                                                  ByRef strDataArray(,) As String) As Integer

            ' The import object is used for a single call and dropped right after it.
            Dim cobjImport As New KMPSDAOldDevice.CImportClass
            Dim strABData As String = ""
            Dim intErrCode As Integer

            ' ********************************************************************************
            ' * ログイン
            ' ********************************************************************************
            intErrCode = cobjImport.Import_CN3101E_Abbr(strIPAddress, strPassWord, strABData)

            cobjImport = Nothing

            ' データ取得不可の場合は終了する
            If intErrCode <> 0 Then
                ' The device's error code goes back to ImportAbbr unchanged.
                Return intErrCode
            End If

            ' 取得値の加工
            CConvCsv.ToArray(strABData, ",", strDataArray, True)

            Return 0

        End Function

#End Region

    End Class

End Namespace
