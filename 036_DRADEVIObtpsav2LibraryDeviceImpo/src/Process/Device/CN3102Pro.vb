' Imports the CN3102Pro address book the same way as the CN3101E importer, turning one-touch rows
' into e-mail, FTP server or Internet fax CAbbr entries. GetData fetches CSV text through
' CImportClass and converts it into an array indexed as (column, row). ImportAbbr keeps only rows
' of type "TAN" and branches on the communication mode, gated by the SendModeOptions flags. Unlike
' the CN3101E importer, FTP entries take their user, password, proxy and port from the row.
Imports System.Data.OleDb

Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Data.Info
Imports DRADEVIO.bt.psa.v2.Library.FileUtility

Namespace Process.Device

    ''' <summary>
    ''' Stateless; every member is Shared, and each call works on its own data array.
    ''' </summary>
    Public Class CN3102Pro

#Region "定数/列挙定義"

        ''' <summary>
        ''' These are column indexes into the first dimension of the data array; the FTP branch also
        ''' reads the user name, password, proxy and port columns.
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
        ''' Returns 0 on success, GetData's error code, or -1 on any exception. Entries added before
        ''' an exception stay in the caller's collection.
        ''' </summary>
        Public Overloads Shared Function ImportAbbr(ByVal strIPAddress As String, _
                                                    ByVal strPassWord As String, _
                                                    ByRef objAbbrDataCollection As CAbbrCollection, _
                                                    ByVal objAbbrRequestItems As CAbbrRequestItems, _
                                                    ByVal handle As IntPtr) As Integer
            Dim intCurrentRow As Integer
            Dim funcRet As Integer
            Dim strDataArray(,) As String = Nothing

            Try

                ' ********************************************************************************
                ' * データの取得
                ' ********************************************************************************
                funcRet = GetData(strIPAddress, strPassWord, strDataArray)

                ' データ取得不可の場合は終了する
                If funcRet <> 0 Then
                    ' A device error stops processing before any entry is created.
                    Return funcRet
                End If

                ' ********************************************************************************
                ' * アドレス帳情報のセット
                ' ********************************************************************************

                For intCurrentRow = 2 To strDataArray.GetUpperBound(1)
                    ' Rows with an empty type (column 2) or mode (column 4) are skipped; rows 0
                    ' and 1 are not read at all.
                    If strDataArray(2, intCurrentRow) <> "" And strDataArray(4, intCurrentRow) <> "" Then
                        ' Only "TAN" rows are imported, compared case-insensitively.
                        If strDataArray(2, intCurrentRow).ToUpper() = "TAN".ToUpper() Then
                            Select Case strDataArray(4, intCurrentRow).ToUpper()

                                ' Mode names are compared after ToUpper, so letter case in the
                                ' device data does not matter; unlisted modes are ignored.
                                Case "PC(Email)".ToUpper()
                                    ' E-mailデータをセットする
                                    If objAbbrRequestItems.SendModeOptions.Email Then

                                        '-----------------------------------------------------------------------------------------------------------
                                        Dim objAbbr As New CAbbr
                                        With objAbbr
                                            ' The search key comes from the destination name
                                            ' through SearchKeySetting.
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

                                ' Server-mode FTP is the mode this device reports, unlike the
                                ' client mode handled by the CN3101E importer.
                                Case "ScanToFTP(Server)".ToUpper()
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
                                                        ' Next comes the login choice. If the user-name
                                                        ' column is "anonymous" in any case, only
                                                        ' IsAnonymous is set, and User and Password stay as
                                                        ' the new CAbbr left them. Otherwise the row's user
                                                        ' and password are copied.
                                                        .Address = strDataArray(FIELD_DEST_DATA, intCurrentRow)

                                                        ' ユーザー名
                                                        If strDataArray(FIELD_USER_NAME, intCurrentRow).ToUpper() = "anonymous".ToUpper() Then
                                                            ' (1) ログインブルがyes ⇒ Aninymous へ各種パラメータをセットする
                                                            ' ログインブル
                                                            .IsAnonymous = True
                                                        Else
                                                            ' (2) ログインブルがnoの場合
                                                            ' ユーザー
                                                            .User = strDataArray(FIELD_USER_NAME, intCurrentRow)
                                                            ' パスワード
                                                            .Password = strDataArray(FIELD_PASSWORD, intCurrentRow)
                                                            ' ログインブル
                                                            .IsAnonymous = False
                                                        End If

                                                        ' 代理サーバーを使用する
                                                        If strDataArray(FIELD_USE_PROXY, intCurrentRow).ToUpper() = "yes".ToUpper() Then
                                                            ' Only "yes", in any letter case, enables the proxy;
                                                            ' every other value disables it.
                                                            .IsProxy = True
                                                        Else
                                                            ' An empty proxy cell also lands here.
                                                            .IsProxy = False
                                                        End If

                                                        'ポート番号
                                                        .PortNo = strDataArray(FIELD_PORT_NUMBER, intCurrentRow)

                                                        ' PASVモード
                                                        .IsPassive = False
                                                    End With
                                                End With
                                            End With
                                        End With
                                        ' アドレス帳オブジェクトを追加する
                                        objAbbrDataCollection.Add(objAbbr)
                                    End If

                                ' Internet fax rows store the destination column as the recipient,
                                ' in the "Scan" send group.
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

                            End Select
                        End If
                    End If
                Next

                ' 0 even when no rows produced entries.
                Return 0

            Catch ex As Exception

                Return (-1)

            Finally

                ' The array is erased on every exit path.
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

            ' Created for a single import call and released straight after it.
            Dim cobjImport As New KMPSDAOldDevice.CImportClass
            Dim strABData As String = ""
            Dim intErrCode As Integer

            ' ********************************************************************************
            ' * ログイン
            ' ********************************************************************************
            intErrCode = cobjImport.Import_CN3102PRO_Abbr(strIPAddress, strPassWord, strABData)

            cobjImport = Nothing

            ' データ取得不可の場合は終了する
            If intErrCode <> 0 Then
                ' The device error code is handed back for ImportAbbr to return.
                Return intErrCode
            End If

            ' Splits the CSV text on commas into the (column, row) array used above.
            CConvCsv.ToArray(strABData, ",", strDataArray, True)

            ' 0 tells ImportAbbr the array is ready to read.
            Return 0

        End Function

#End Region

    End Class

End Namespace
