' Converts address-book entries from the Unity V2 data object into Tigris address-book items. It
' does this by overwriting existing Tigris slots rather than adding new ones. MoveCollection picks
' the Tigris slots, from a start index onward, whose EditMode is 0 or 4. It then walks the Unity
' entries that are registered, appended or modified, and passes each one the device accepts to
' ConvertItem together with the next free slot. ConvertItem marks the slot as an entry, fills its
' common fields and writes the destination details for the entry's send mode, while
' SendModeToComMode supplies the communication-mode name used for the device check.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address
Imports DRADEVIO.PSA.Tigris.ABU.Data
Imports DRADEVIO.PSA.Tigris.ABU.Data.File
Imports DRADEVIO.PSA.Tigris.ABU.Data.Info
Imports DRADEVIO.PSA.Tigris.ABU.Data.Info.Parameter
Imports DRADEVIO.PSA.Tigris.ABU.Const

Namespace UnityToTigris.V2toV2.Abbr
Public Class CAbbr

#Region "MoveCollection - コレクションをコンバートして移す"
    ''' <summary>
    ''' コレクションをコンバートして移す
    ''' </summary>
    ''' <param name="objUnityAbbrCollection">アドレス帳 コレクション（Unity)</param>
    ''' <param name="objTigrisAbbrCollection">アドレス帳 コレクション(Tigris)</param>
    ''' <param name="objTigrisDeviceInfo">デバイスインフォメーション</param>
    ''' <param name="intStartIndex">開始Index</param>
    ''' <param name="blnFromDeviceImport">端末アドレス帳呼出フラグ</param>
    ''' <returns>変換後のアイテム数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal objUnityAbbrCollection As CAbbrCollection, _
                                          ByVal objTigrisAbbrCollection As CABUDataCollection, _
                                          ByVal objTigrisDeviceInfo As CABUDeviceInformation, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal blnFromDeviceImport As Boolean) As Integer

        ' Returns how many Unity entries were written, and slots beyond that count keep their
        ' previous contents. intIdxArr lists the eligible slot indexes in ascending order, and
        ' intCountC is both the position of the next slot to fill and the final result.
        Dim intItem As Integer
        Dim intIdx As Integer
        Dim intIdxArr() As Integer = Nothing
        Dim intCount As Integer = 0
        Dim intCountC As Integer = 0

        'コレクション=>コレクション
        With objTigrisAbbrCollection
            ' A start index at or past the end of the Tigris collection leaves it untouched and
            ' returns 0.
            If (intStartIndex < .Count) = True Then
                'SG,FAXのみ
                For intIdx = intStartIndex To .Count - 1
                    ' Only slots with EditMode 0 or 4 are reused, and ConvertItem later turns
                    ' these into 2 and 3. Example: Count 5, start 2 and EditModes 0, 1, 4 at
                    ' indexes 2 to 4 give intIdxArr {2, 4} and intCount 2.
                    Select Case .Item(intIdx).EditMode
                        Case 0, 4
                        Case Else
                            Continue For
                    End Select
                    ' The array grows by one element per eligible slot, so it stays Nothing when
                    ' no slot qualifies, which the intCount check below guards against.
                    ReDim Preserve intIdxArr(intCount)
                    intIdxArr(intCount) = intIdx
                    intCount = intCount + 1
                Next
                If intCount > 0 Then
                    For Each objUnityAbbr As DataObject.Device.Address.CAbbr In objUnityAbbrCollection
                        Select Case objUnityAbbr.EditFlag
                            ' Deleted entries and any other flag are skipped and use up no slot.
                            Case DataObject.Device.Common.CEnumDefine.EEditFlag.Registered, DataObject.Device.Common.CEnumDefine.EEditFlag.Appended, DataObject.Device.Common.CEnumDefine.EEditFlag.Modified    'None, Add, Edit
                                ' The device check passes "G3" for every fax entry, although
                                ' ConvertItem may write G3-1 or G3-2; a send mode with no mapping
                                ' reaches the check as an empty string.
                                If objTigrisDeviceInfo.IsEnabledComModePhase2(SendModeToComMode(objUnityAbbr.SendConfiguration.AddressInfo.SendMode), False) = True Then
                                    ' Accepted entries fill slots in collection order: with
                                    ' intIdxArr {2, 4}, the first accepted entry goes into item 2
                                    ' and the second into item 4.
                                    ConvertItem(objUnityAbbr, objTigrisAbbrCollection.Item(intIdxArr(intCountC)), objTigrisDeviceInfo, blnFromDeviceImport)
                                    intCountC = intCountC + 1
                                    ' Stops once every collected slot is used, so surplus Unity
                                    ' entries are dropped instead of indexing past the end of
                                    ' intIdxArr.
                                    If intCountC >= intCount Then Exit For
                                End If
                            Case Else
                                'NOP
                        End Select
                    Next
                End If
            End If
        End With

        Return intCountC

    End Function
#End Region

#Region "ConvertItem - アイテムをコンバートする"
    ''' <summary>
    ''' アイテムをコンバートする
    ''' </summary>
    ''' <param name="objUnityAbbr">アドレス帳 アイテム（Unity)</param>
    ''' <param name="objTigrisAbbr">アドレス帳 アイテム(Tigris)</param>
    ''' <param name="objTigrisDeviceInfo">デバイスインフォメーション</param>
    ''' <param name="blnFromDeviceImport">端末アドレス帳呼出フラグ</param>
    ''' <returns>指定オブジェクト(Tigris)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal objUnityAbbr As DataObject.Device.Address.CAbbr, _
                                       ByRef objTigrisAbbr As CABUDataInfo, _
                                       ByVal objTigrisDeviceInfo As CABUDeviceInformation, _
                                       ByVal blnFromDeviceImport As Boolean) As CABUDataInfo

        ' Changes the Tigris item in place and returns that same object. blnTrueValue lets the
        ' Select Case statements below use True as a case value.
        Dim blnTrueValue As Boolean = True
        With objTigrisAbbr
            .Entry = True

            '登録or変更
            Select Case .EditMode
                ' EditMode 0 becomes 2 and 4 becomes 3, and any other value is left as it is.
                Case 0        '新規
                    .EditMode = 2       'アプリ間の定数なので、値とすり合わせてセット
                Case 4       '変更
                    .EditMode = 3      'アプリ間の定数なので、値とすり合わせてセット
            End Select

            ' These three fields are set for every send mode, including modes that write nothing
            ' else.
            .Info.MainSub = "Main"
            .Info.OneTouchType = "TAN"
            .Info.TanName = objUnityAbbr.Name

            ' Only the detail block for the matching send mode is written, and the rest of the
            ' item keeps whatever it already held.
            Select Case objUnityAbbr.SendConfiguration.AddressInfo.SendMode   '送信モード
                Case "Email"
                    .Info.ComMode = "PC(Email)"
                    .Abbr.SendInfo.EmailToPC.Address = objUnityAbbr.SendConfiguration.AddressInfo.EmailMode.ToInfo

                Case "Ftp"
                    .Info.ComMode = "ScanToFTP(Server)"
                    With .Abbr.SendInfo.ScanToServer
                        .IP_Address = objUnityAbbr.SendConfiguration.AddressInfo.FtpServerMode.Address '入力値を代入(必須文字)

                        .Directory = objUnityAbbr.SendConfiguration.AddressInfo.FtpServerMode.Folder '入力値を代入(半角、必須文字)
                        .LoginName = objUnityAbbr.SendConfiguration.AddressInfo.FtpServerMode.User '入力値を代入(必須文字、半角)
                        .LoginPassWord = objUnityAbbr.SendConfiguration.AddressInfo.FtpServerMode.Password '入力値を代入(必須文字、半角)
                        .PortNumber = objUnityAbbr.SendConfiguration.AddressInfo.FtpServerMode.PortNo '入力値を代入
                        ' Each FTP flag is turned into the option text the Tigris item expects:
                        ' "Yes"/"No" for proxy and passive, "ON"/"OFF" for anonymous.
                        Select Case objUnityAbbr.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                            Case False
                                .ProxyUse = "No"     '未使用の選択肢を選ぶ
                            Case blnTrueValue
                                .ProxyUse = "Yes"      '使用の選択肢を選ぶ
                        End Select
                        Select Case objUnityAbbr.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                            Case False
                                .PassiveMode = "No"
                            Case blnTrueValue
                                .PassiveMode = "Yes"
                        End Select
                        Select Case objUnityAbbr.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                            Case False
                                .Anonymous = "OFF"
                            Case blnTrueValue
                                .Anonymous = "ON"
                        End Select
                    End With

                Case "Smb"
                    .Info.ComMode = "PC(SMB)"
                    With .Abbr.SendInfo.PCSMB
                        .IP_HostName = objUnityAbbr.SendConfiguration.AddressInfo.SmbMode.Host
                        .FilePath = objUnityAbbr.SendConfiguration.AddressInfo.SmbMode.Folder
                        .LoginName = objUnityAbbr.SendConfiguration.AddressInfo.SmbMode.User
                        .LoginPassWord = objUnityAbbr.SendConfiguration.AddressInfo.SmbMode.Password
                    End With

                Case "Fax"   'FAX
                    ' GetLineModel 1 selects the two-line names: "Line2" maps to G3-2, and any
                    ' other line value, including empty, maps to G3-1. Every other model gets
                    ' plain G3.
                    If objTigrisDeviceInfo.GetLineModel = 1 Then    '２ラインFax(Edit)の大項目FaxタイプはG3-1/G3-2/SGの３パターン
                        Select Case objUnityAbbr.FaxConfiguration.FaxCommonMode.CommLine.Line
                            Case "Line2"
                                .Info.ComMode = "G3-2"
                            Case Else
                                .Info.ComMode = "G3-1"
                        End Select
                    Else                           '１ラインFax(Edit)の大項目FaxタイプはG3/SGの２パターン
                        .Info.ComMode = "G3"
                    End If
                    With .Abbr.SendInfo.G3
                        .Phone = objUnityAbbr.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        ' The international flag comes from FaxConfiguration, not from the address
                        ' info that supplies the phone number.
                        .InternationalEnabled = objUnityAbbr.FaxConfiguration.FaxCommonMode.IsOverseas
                    End With

                Case "Ifax"  'ｲﾝﾀｰﾈｯﾄFAX
                    .Info.ComMode = "E-mail"
                    .Abbr.SendInfo.Email.Address = objUnityAbbr.SendConfiguration.AddressInfo.IfaxMode.ToInfo

                ' These modes leave ComMode and all send details unchanged.
                Case "Box", "Abbr", "GroupAbbr", "UniversalSend"
                    '未取得情報(*1)
                    'NOP

                Case "None"    '端末登録からコンバートDataObject再生の場合、ProxyUser / PassiveMode / AnonymousOnOff もabbr配下にあるがコードに通知が無いので未取得情報(*2)
                    ' Without the device-import flag, a "None" entry gets only the common fields
                    ' set above.
                    If blnFromDeviceImport = True Then
                        .Info.ComMode = "Scanner"
                        With .Abbr.SendInfo.Scanner             'ScannerプロパティはUnity非仕様まま。
                            .IP_HostName = objUnityAbbr.SendConfiguration.AddressInfo.FtpServerMode.Address
                            .PortNumber = objUnityAbbr.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                            .FileType = objUnityAbbr.SendConfiguration.AddressInfo.FtpServerMode.Folder  'FileTypeではなくFolder情報を設定すること.(FolderにFileTypeが保持されています.)
                            ' Compression flags are tested in the order MR, MMR, MH, JBIG, and the
                            ' first true one wins. JBIG also yields "MR", and when no flag is set
                            ' EnCoding keeps its previous value.
                            If objUnityAbbr.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = True Then           '端末登録からコンバートDataObject再生の場合
                                .EnCoding = "MR"
                            ElseIf objUnityAbbr.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = True Then      '端末登録からコンバートDataObject再生の場合
                                .EnCoding = "MMR"
                            ElseIf objUnityAbbr.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = True Then       '端末登録からコンバートDataObject再生の場合
                                .EnCoding = "MH"
                            ElseIf objUnityAbbr.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = True Then     '端末登録からコンバートDataObject再生の場合
                                .EnCoding = "MR"
                            End If
                        End With
                    End If
            End Select
        End With
        Return objTigrisAbbr
    End Function
#End Region

#Region "SendModeToComMode - UnityとTigrisの間で送信タイプを合わせるためにPhase2対応発進が必要"
    ''' <summary>
    ''' UnityとTigrisの間で送信タイプを合わせるためにPhase2対応発進が必要
    ''' </summary>
    ''' <param name="strSendMode">UnityのSendMode</param>
    ''' <returns>通信形態</returns>
    ''' <remarks></remarks>
    Private Shared Function SendModeToComMode(ByVal strSendMode As String) As String
        ' Any send mode without a case here returns an empty string, and Fax always maps to G3
        ' whatever the line model.
        Select Case strSendMode
            Case "Email"
                Return "PC(Email)"
            Case "Ftp"
                Return "ScanToFTP(Server)"
            Case "Smb"
                Return "PC(SMB)"
            Case "Fax"
                Return "G3"
            Case "Ifax"
                Return "E-mail"
        End Select
        Return ""
    End Function
#End Region

End Class
End Namespace
