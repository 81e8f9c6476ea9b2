' Converts v2 Address Abbr entries into Thames3 ABU records, either as a new collection or by
' merging into an existing one. CreateCollection and MoveCollection both accept only entries
' flagged Registered, Appended or Modified. Each passes these entries to ConvertItem together with
' the device information and a fax selection worked out by the caller. MoveCollection reuses slots
' of an existing Thames3 collection whose EditMode is 0 or 4, filling them in order from a start
' index. ConvertItem marks the record as an entry, remaps its EditMode, and fills the
' communication-mode text and send settings according to the source send mode.
Imports DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.ABU.Data
Imports DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.ABU.Data.Info.Parameter
Imports ADDRESS = DRADEVIO.bt.psa.v2.DataObject.Device.Address

Namespace V32ToThm3Ph10.Abbr
    Public Class CAbbr
        ''' <summary>
        ''' 機器設定で計算したFAX機種選択
        ''' </summary>
        Enum SelectFaxType
            ''' <summary>
            ''' Chooses which fax details ConvertItem writes for a Fax entry: G3 fields, SIP-FAX
            ''' fields, or none.
            ''' </summary>
            IsG3
            IsSipFax
            NotSelect
        End Enum

        ''' <summary>
        ''' ABUデータコレクションを作成する
        ''' </summary>
        Public Shared Function CreateCollection(ByVal objUnityAbbrCollection As ADDRESS.CAbbrCollection, _
                                                ByVal objTigrisDeviceInfo As Info.Parameter.CABUDeviceInformation, _
                                                ByVal eumSelectFaxType As SelectFaxType) As CABUDataCollection
            Dim objTigrisAbbrCollection As New CABUDataCollection
            Dim objTigrisAbbr As Info.CABUDataInfo
            Dim objUnityAddress As ADDRESS.CAbbr

            '[短縮先情報]の変換
            For Each objUnityAddress In objUnityAbbrCollection
                ' Each record is built with the device information passed to its constructor
                ' before ConvertItem fills it.
                objTigrisAbbr = New Info.CABUDataInfo(objTigrisDeviceInfo)  '	ABU情報のクリア
                ' Entries with any other flag, such as Deleted, are skipped, so the result can be
                ' shorter than the source.
                Select Case objUnityAddress.EditFlag
                    Case DataObject.Device.Common.CEnumDefine.EEditFlag.Registered, _
                        DataObject.Device.Common.CEnumDefine.EEditFlag.Appended, DataObject.Device.Common.CEnumDefine.EEditFlag.Modified
                        ' CreateCollection always passes False for device import, so entries with
                        ' send mode None get no Scanner settings on this path.
                        objTigrisAbbrCollection.Add(ConvertItem(objUnityAddress, objTigrisAbbr, objTigrisDeviceInfo, False, eumSelectFaxType))
                    Case Else
                End Select
            Next
            Return objTigrisAbbrCollection
        End Function

        ''' <summary>
        ''' 短縮先情報差分データコンバート＆マージ
        ''' </summary>
        ''' <param name="objUnityAbbrCollection">Unity 開封先情報コレクション</param>
        ''' <param name="objTigrisAbbrCollection">Thames3 開封先情報コレクション</param>
        ''' <param name="intStartIndex">変換する機器開封先情報の開始インデックス</param>
        ''' <param name="blnFromDeviceImport">機器インポートフラグ</param>
        ''' <returns>変換されたデータ件数</returns>
        Public Shared Function MoveCollection(ByVal objUnityAbbrCollection As ADDRESS.CAbbrCollection, _
                                                ByVal objTigrisAbbrCollection As CABUDataCollection, _
                                                ByVal objTigrisDeviceInfo As Info.Parameter.CABUDeviceInformation, _
                                                ByVal intStartIndex As Integer, _
                                                ByVal blnFromDeviceImport As Boolean, _
                                                ByVal eumSelectFaxType As SelectFaxType) As Integer
            Dim intAbbrIndexCheck As Integer
            Dim intAbbrMoveCheckCount As Integer = 0
            ' Target indexes that can take a merged entry. It stays Nothing while no slot
            ' qualifies, so it is read only after the count check.
            Dim intAbbrMoveCheck() As Integer
            Dim intMoveCounter As Integer = 0

            '移動チェック
            With objTigrisAbbrCollection
                If intStartIndex < .Count Then
                    For intAbbrIndexCheck = intStartIndex To .Count - 1
                        ' EditMode 0 and 4 mark the open slots, and ConvertItem turns them into 2
                        ' and 3. For example, modes [0, 2, 4, 0, 3] with start 1 record {2, 3}.
                        Select Case .Item(intAbbrIndexCheck).EditMode
                            Case 0, 4
                                ReDim Preserve intAbbrMoveCheck(intAbbrMoveCheckCount)
                                intAbbrMoveCheck(intAbbrMoveCheckCount) = intAbbrIndexCheck
                                intAbbrMoveCheckCount += 1
                            Case Else
                        End Select
                    Next
                    If intAbbrMoveCheckCount > 0 Then
                        Dim objUnityAbbr As ADDRESS.CAbbr
                        For Each objUnityAbbr In objUnityAbbrCollection
                            '開封先情報
                            Select Case objUnityAbbr.EditFlag
                                ' Entries pass the same flag filter as in CreateCollection. Each
                                ' entry that passes takes the next recorded slot, and the move
                                ' stops once the recorded slots are used up.
                                Case DataObject.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                        DataObject.Device.Common.CEnumDefine.EEditFlag.Appended, DataObject.Device.Common.CEnumDefine.EEditFlag.Modified
                                    If intMoveCounter >= intAbbrMoveCheckCount Then Exit For
                                    ' Unlike CreateCollection, this passes the caller's import
                                    ' flag through, so only this merge path can produce Scanner
                                    ' entries.
                                    ConvertItem(objUnityAbbr, .Item(intAbbrMoveCheck(intMoveCounter)), objTigrisDeviceInfo, blnFromDeviceImport, eumSelectFaxType)
                                    intMoveCounter += 1
                                Case Else
                            End Select
                        Next
                    End If
                End If
            End With
            ' The number of slots filled, at most the number of recorded slots.
            Return intMoveCounter
        End Function

        ''' <summary>
        ''' 短縮先情報差分データコンバート
        ''' </summary>
        ''' <param name="objUnityAbbr">Unity 開封先情報</param>
        ''' <param name="objTigrisAbbr">Thames3 開封先情報</param>
        ''' <param name="blnFromDeviceImport">機器インポートフラグ</param>
        ''' <returns>変換された開封先情報</returns>
        Public Shared Function ConvertItem(ByVal objUnityAbbr As ADDRESS.CAbbr, _
                                           ByRef objTigrisAbbr As Info.CABUDataInfo, _
                                           ByVal objTigrisDeviceInfo As Info.Parameter.CABUDeviceInformation, _
                                           ByVal blnFromDeviceImport As Boolean, _
                                           ByVal eumSelectFaxType As SelectFaxType) As Info.CABUDataInfo

            With objTigrisAbbr
                ' Entry is set to True for every converted record, whatever its send mode.
                .Entry = True
                ' Mode 0 becomes 2 and mode 4 becomes 3, and any other value is kept. For example,
                ' a record already at 2 stays 2.
                Select Case .EditMode  '//変換元の行追加・更新フラグを変換先に上書きする。
                    Case 0
                        .EditMode = 2
                    Case 4
                        .EditMode = 3
                End Select
                With .Info
                    ' These three info fields are filled for every send mode, including modes that
                    ' write no send details.
                    .MainSub = "Main"                                           '// MainSub
                    .OneTouchType = "TAN"                                       '// OneTouch #Prefix
                    .TanName = objUnityAbbr.Name    '// タン名を転記
                End With
                Dim strSendMode As String
                ' The send mode is matched as exact text. A value outside the listed cases sets no
                ' ComMode and no send details.
                strSendMode = objUnityAbbr.SendConfiguration.AddressInfo.SendMode
                Select Case strSendMode
                    Case "Email"                 '//タン種類：Email
                        .Info.ComMode = "PC(Email)"
                        With .Abbr.SendInfo.EmailToPC
                            .Address = objUnityAbbr.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With
                    Case "Ftp"                  '//タン種類：Ftp
                        .Info.ComMode = "ScanToFTP"
                        With .Abbr.SendInfo.ScanToServer
                            .IP_Address = objUnityAbbr.SendConfiguration.AddressInfo.FtpServerMode.Address
                            .Directory = objUnityAbbr.SendConfiguration.AddressInfo.FtpServerMode.Folder
                            .LoginName = objUnityAbbr.SendConfiguration.AddressInfo.FtpServerMode.User
                            .LoginPassWord = objUnityAbbr.SendConfiguration.AddressInfo.FtpServerMode.Password
                            ' Port, address, folder and login are copied without conversion.
                            .PortNumber = objUnityAbbr.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                            ' The three Boolean FTP options are written as the text Yes or No.
                            Select Case objUnityAbbr.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                                Case False
                                    .ProxyUse = "No"
                                Case True
                                    .ProxyUse = "Yes"
                            End Select
                            Select Case objUnityAbbr.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                                Case False
                                    .PassiveMode = "No"
                                Case True
                                    .PassiveMode = "Yes"
                            End Select

                            Select Case objUnityAbbr.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                                Case False
                                    .Anonymous = "No"
                                Case True
                                    .Anonymous = "Yes"
                            End Select
                        End With
                    Case "Smb"                  '//タン種類：Smb
                        .Info.ComMode = "PC(SMB)"
                        With .Abbr.SendInfo.PCSMB
                            .IP_HostName = objUnityAbbr.SendConfiguration.AddressInfo.SmbMode.Host
                            .FilePath = objUnityAbbr.SendConfiguration.AddressInfo.SmbMode.Folder
                            .LoginName = objUnityAbbr.SendConfiguration.AddressInfo.SmbMode.User
                            .LoginPassWord = objUnityAbbr.SendConfiguration.AddressInfo.SmbMode.Password
                        End With
                    Case "Fax"                  '//タン種類：Fax
                        Select Case eumSelectFaxType
                            Case SelectFaxType.IsG3     ' G3
                                ' Line model 1 uses two-line naming: Line2 gives G3-2, and any
                                ' other line value gives G3-1. Other line models give plain G3.
                                If objTigrisDeviceInfo.GetLineModel = 1 Then
                                    ' Line2Lineの場合
                                    Select Case objUnityAbbr.FaxConfiguration.FaxCommonMode.CommLine.Line
                                        Case "Line2"
                                            .Info.ComMode = "G3-2"              '## 機種モデル=G3-2の場合
                                        Case Else
                                            .Info.ComMode = "G3-1"              'Line1又はLine指定の場合
                                    End Select
                                Else
                                    .Info.ComMode = "G3"                'Line1Lineの場合
                                End If
                                ' Phone number and the overseas flag are written in every G3 case,
                                ' whichever ComMode was chosen.
                                With .Abbr.SendInfo.G3
                                    .Phone = objUnityAbbr.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                                    .InternationalEnabled = objUnityAbbr.FaxConfiguration.FaxCommonMode.IsOverseas
                                End With
                            Case SelectFaxType.IsSipFax ' SipFax
                                .Info.ComMode = "SIP-FAX"
                                With .Abbr.SendInfo.SipFax
                                    .Phone = objUnityAbbr.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                                End With
                            ' NotSelect leaves a Fax record with no ComMode and no phone number.
                            Case SelectFaxType.NotSelect
                        End Select

                    Case "Ifax"                 '//タン種類：Ifax
                        ' Ifax entries map to the E-mail mode, taking their address from IfaxMode.
                        ' This is separate from Email entries, which map to PC(Email).
                        .Info.ComMode = "E-mail"
                        With .Abbr.SendInfo.Email
                            .Address = objUnityAbbr.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With
                    ' These send modes are matched but write nothing beyond the common info fields
                    ' set above.
                    Case "Box"
                    Case "Abbr"
                    Case "GroupAbbr"
                    Case "UniversalSend"
                    Case "None"     ' スキャナタン
                        ' Scanner data is written only on the device-import path. Otherwise a None
                        ' entry keeps only the common fields.
                        If blnFromDeviceImport Then
                            .Info.ComMode = "Scanner"
                            With .Abbr.SendInfo.Scanner
                                ' Scanner host, port and file type are all read from the source's
                                ' FTP server fields.
                                .IP_HostName = objUnityAbbr.SendConfiguration.AddressInfo.FtpServerMode.Address
                                .PortNumber = objUnityAbbr.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                                .FileType = objUnityAbbr.SendConfiguration.AddressInfo.FtpServerMode.Folder
                                ' The compression flags are tested in the order MR, MMR, MH, JBIG,
                                ' and the first one that is set decides EnCoding. If none is set,
                                ' EnCoding is not written.
                                If objUnityAbbr.FaxConfiguration.IfaxMode.Capability.Compression.IsMr Then
                                    .EnCoding = "MR"
                                ElseIf objUnityAbbr.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr Then
                                    .EnCoding = "MMR"
                                ElseIf objUnityAbbr.FaxConfiguration.IfaxMode.Capability.Compression.IsMh Then
                                    .EnCoding = "MH"
                                ElseIf objUnityAbbr.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig Then
                                    .EnCoding = "MR"
                                End If
                            End With

                        End If
                End Select
            End With
            ' Returns the same record that was passed in, filled in place, so MoveCollection can
            ' ignore the result.
            Return objTigrisAbbr
        End Function

    End Class
End Namespace
