' Converts V62 CAbbr address entries into V71 CAbbr entries, either as new collections or by
' writing into entries of an existing V71 collection. CreateCollection and MoveCollection copy
' field by field through ConvertItem and drop any entry whose send mode IsEnableSendMode rejects.
' Both Convert overloads keep every entry and copy through CTransferByReflection.Transfer instead.
' MoveCollection pairs qualifying source entries, in order, with the Appended or Modified slots of
' the destination list from a given index on. Every path finishes by translating EditFlag through
' CCommon.GetEditFlag.
Namespace V62toV71.Address
    Public Class CAbbr

        ''' <summary>
        ''' Builds a new V71 collection holding only the source entries that pass IsEnableSendMode,
        ''' in source order. Each entry is a fresh object made by ConvertItem, since Nothing is
        ''' passed as the destination. An empty source yields an empty collection, and the result
        ''' can be shorter than the source: three entries with one in WebDav mode give two.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection

            Dim rtnList As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection

            For Each buff As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(buff) = True Then
                    rtnList.Add(ConvertItem(buff, Nothing))
                End If
            Next

            Return rtnList

        End Function

        ''' <summary>
        ''' Overwrites existing destination entries instead of adding new ones, and returns how many
        ''' were overwritten. It first records the indexes, from intStartIndex on, of destination
        ''' entries flagged Appended or Modified. It then walks the source and writes each allowed
        ''' entry flagged Modified, Deleted or Registered into the next recorded slot. Example:
        ''' destination flags from index 2 are Appended, Registered, Modified, so the slots are {2,
        ''' 4}. Source entries Modified (email), Deleted (WebDav), Registered, Modified fill slot 2
        ''' with the first, skip the second, fill slot 4 with the third, then stop and return 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            Dim cnt As Integer = 0
            ' Grows by one element per matching slot and stays Nothing when no slot matches, which
            ' is why it is only read after the cnt > 0 test.
            Dim indexList() As Integer = Nothing
            ' Counts the entries written so far and doubles as the index of the next unused slot
            ' in indexList.
            Dim moveCnt As Integer = 0

            With destList
                ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
                If intStartIndex < .Count Then
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve indexList(cnt)
                                indexList(cnt) = i
                                cnt += 1
                        End Select
                    Next

                    ' Qualifying source entries beyond the collected slots are not moved.
                    If cnt > 0 Then
                        For Each buff As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbr In sourceList
                            Select Case buff.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                    DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                    DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered

                                    If IsEnableSendMode(buff) = True Then
                                        ' The slot check comes after the send-mode filter, so
                                        ' skipped entries use no slot. The loop ends only when an
                                        ' entry that would be written finds no slot left.
                                        If moveCnt >= cnt Then Exit For
                                        ' The existing destination object is passed, so
                                        ' ConvertItem fills it in place rather than creating a new
                                        ' one, and the return value is not needed here.
                                        Call ConvertItem(buff, .Item(indexList(moveCnt)))
                                        moveCnt += 1
                                    End If

                            End Select
                        Next

                    End If

                End If
            End With

            Return moveCnt

        End Function

        ''' <summary>
        ''' Rejects entries whose send mode, as reported by WhatIsMySendMode, is WebDav, SipFax or
        ''' IPAddressFax, and accepts any other value. Only CreateCollection and MoveCollection
        ''' apply this filter; the Convert overloads do not.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode()
                Case DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.SendModeType.WebDav, _
                     DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.SendModeType.SipFax, _
                     DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.SendModeType.IPAddressFax
                    Return False
            End Select

            Return True
        End Function

        ''' <summary>
        ''' Copies the V62 entry into dest field by field and returns dest. When dest is Nothing, a
        ''' new V71 object is created and, because dest is ByRef, is also handed back through the
        ''' argument. Nested objects such as SendConfiguration, FaxConfiguration and their children
        ''' are written into, not replaced, so they must already exist on dest. Only ReferLicence is
        ''' replaced with a new object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbr,
                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr
            End If

            With dest

                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting


                ' ReferLicence is not copied as a whole. The new object always gets "Level" and
                ' group "0", and only ReferPossibleLevel carries over from the source.
                .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                With .SendConfiguration               ' 宛先詳細仕様
                    .SendGroup = source.SendConfiguration.SendGroup
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification

                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With

                    End With

                    With .EmailInfo           ' 件名・本文設定
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    With .AddressInfo

                        ' Every mode block below is copied whatever SendMode holds, so settings
                        ' for modes that are not active travel across too.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

                        With .FtpServerMode ' FTP
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                            .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                            .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                            .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                            .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                            .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                        End With

                        With .SmbMode ' SMB
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With

                        With .BoxMode ' BOX
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        With .FaxMode ' Fax
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With

                        With .IfaxMode ' Ifax
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With

                        ' Entries whose active mode is SipFax, IP-address fax or WebDav never
                        ' reach here through CreateCollection or MoveCollection. Entries in other
                        ' modes still carry these settings across.
                        With .SipFaxMode ' SipFax
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        With .IPAddressFaxMode ' IP-Address-FAX
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        With .WebDavMode ' WebDav
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With

                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        ' SMIME送信設定
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        ' V31以降で追加
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        ' V4.2.1で追加
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With

                End With

                With .FaxConfiguration          ' FAX宛先仕様
                    'FAX機種
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    'FAX共通設定
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With                'Line
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                        'internet Fax Only
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With                '.InOutSide
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With                'FaxCommonMode

                    'Fax送信設定
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                        'タイマー送信設定
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            'FAX-タイマー-時間指定
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With                        'Fax-時間指定
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With                    'Fax送信設定

                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            With .ResolutionCapability  ' Capability - Ifax解像度能力
                                ' The V62 resolution flags are strings while the V71 ones are
                                ' Booleans, so each goes through ChengeBoolean. The paper and
                                ' compression flags below are assigned directly.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)  ' Capability - Ifax解像度能力(200 x 100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)  ' Capability - Ifax解像度能力(200 x 200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)  ' Capability - Ifax解像度能力(300 x 300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)  ' Capability - Ifax解像度能力(400 x 400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)  ' Capability - Ifax解像度能力(600 x 600)
                            End With
                            With .PaperCapability  ' Capability - IFax用紙能力
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 ' Capability - IFax用紙能力(A4)
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 ' Capability - IFax用紙能力(B4)
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 ' Capability - IFax用紙能力(A3)
                            End With
                            With .Compression  ' Ifax圧縮方法
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh          ' Capability - Ifax圧縮方法(MH)
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr          ' Capability - Ifax圧縮方法(MR)
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr         ' Capability - Ifax圧縮方法(MMR)
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig        ' Capability - Ifax圧縮方法(JBIG)
                            End With
                        End With
                    End With
                End With
                ' EditFlag is translated by CCommon.GetEditFlag because the V62 and V71 edit flags
                ' are different enum types.
                .EditFlag = DataConvertV71.UnityToUnity.V62toV71.Common.CCommon.GetEditFlag(source.EditFlag)

            End With
            Return dest

        End Function

        ''' <summary>
        ''' Turns an empty string into False and passes anything else to CBool. "True" and "False"
        ''' in any letter case parse, numeric strings give True unless they are zero, and a string
        ''' that cannot be converted raises InvalidCastException. In VB, Nothing compares equal to
        ''' "", so a missing value also yields False.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

        ''' <summary>
        ''' Unlike CreateCollection, converts every entry with no send-mode filter, so the result
        ''' always has the same count and order as the source.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection

            Dim rtnList As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection

            For Each buff As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbr In sourceList
                rtnList.Add(Convert(buff))
            Next

            Return rtnList

        End Function

        ''' <summary>
        ''' Starts from a V71 object reset by SetDefault(True) and lets
        ''' CTransferByReflection.Transfer copy from the source. It then sets EditFlag explicitly
        ''' through GetEditFlag, so the translated flag replaces whatever the transfer wrote there.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr
            Dim rtnObj As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr
            rtnObj.SetDefault(True)

            CTransferByReflection.Transfer(source, CObj(rtnObj))

            rtnObj.EditFlag = DataConvertV71.UnityToUnity.V62toV71.Common.CCommon.GetEditFlag(source.EditFlag)

            Return rtnObj
        End Function

    End Class
End Namespace
