' Converts abbreviated-address entries from V52 data objects into V611 ones in three ways.
' CreateCollection and MoveCollection both go through ConvertItem, which copies each field by hand
' and skips entries whose send mode is NotRegistered. CreateCollection appends new objects to a
' new collection. MoveCollection instead overwrites existing Appended or Modified slots of a V611
' collection in place. Convert builds each V611 object from defaults plus a reflection transfer
' and keeps every entry. Every path ends by mapping the source EditFlag through
' Common.CCommon.GetEditFlag.
Option Explicit On
Option Strict On
Imports KP = DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine
Namespace V52toV611.Address

    ''' <summary>
    ''' Stateless: every member is Shared and works only on the arguments passed to it.
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' Builds a new V611 collection holding only the entries whose send mode is not
        ''' NotRegistered, in source order. For example, three source entries with one NotRegistered
        ''' give a two-entry result.
        ''' </summary>
        Public Shared Function CreateCollection(sourceList As DataObjectV52.Device.Address.CAbbrCollection) As DataObjectV611.Device.Address.CAbbrCollection
            Dim destList As New DataObjectV611.Device.Address.CAbbrCollection

            For Each item As DataObjectV52.Device.Address.CAbbr In sourceList
                If (IsEnableSendMode(item)) Then
                    ' Passing Nothing as dest makes ConvertItem allocate a new V611 object for
                    ' each kept entry.
                    destList.Add(ConvertItem(item, Nothing))
                End If
            Next

            Return destList
        End Function

        '2016/05/12 CUS-786対応 START
        ''' <summary>
        ''' 指定インデックスからコピーを行う
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>コピー件数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV52.Device.Address.CAbbrCollection, _
                                             ByRef destList As DataObjectV611.Device.Address.CAbbrCollection, _
                                             ByVal intStartIndex As Integer) As Integer

            ' Overwrites V611 entries rather than appending them. It finds the slots from
            ' intStartIndex to the end whose EditFlag is Appended or Modified and refills those
            ' objects with converted source entries. The collection keeps its count and order,
            ' because nothing is added or removed.
            Dim ix As Integer = 0
            Dim ix_trg As Integer = 0
            ' arIx collects the qualifying slot indices in ascending order. ix_trg is both its
            ' length and the cap on how many source entries can be written.
            Dim arIx() As Integer = Nothing

            '再配置対象（追加または更新）データのインデックスを取得する
            ix_trg = 0
            ' copyCount counts the slots written so far and is also the next position to read in
            ' arIx.
            Dim copyCount As Integer = 0

            Dim item As DataObjectV52.Device.Address.CAbbr
            With destList
                ''再配置対象データが存在する
                If (intStartIndex <= .Count - 1) Then

                    For ix = intStartIndex To .Count - 1
                        ' Registered slots and slots with any other flag are left untouched; only
                        ' Appended and Modified slots are reused.
                        Select Case destList(ix).EditFlag                  '2016/06/02 AB対応
                            Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The array grows by one for each hit and keeps the earlier
                                ' indices, so after the loop it holds exactly ix_trg entries.
                                ReDim Preserve arIx(ix_trg)
                                arIx(ix_trg) = ix
                                ix_trg = ix_trg + 1
                        End Select
                    Next

                    If (ix_trg > 0) Then
                        ' Source entries fill the collected slots in source order. The first
                        ' eligible entry goes to the lowest slot. Eligible source entries beyond
                        ' the ix_trg slots are not moved.
                        For Each item In sourceList
                            ' A source entry must pass two filters: its EditFlag must be
                            ' Registered, Appended or Modified, and its send mode must be enabled.
                            ' Worked case: a destList of 5 with flags Appended, Registered,
                            ' Modified at indices 2 to 4 and intStartIndex 2 gives arIx = {2, 4}.
                            ' Three eligible source entries then fill slots 2 and 4, and the
                            ' method returns 2.
                            Select Case item.EditFlag
                                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified

                                    If (IsEnableSendMode(item)) AndAlso copyCount < ix_trg Then
                                        ' ConvertItem writes into the existing object, including
                                        ' its EditFlag, which becomes the mapped source flag. A
                                        ' slot that was Appended or Modified can therefore come
                                        ' out with a different flag.
                                        ConvertItem(item, destList(arIx(copyCount)))
                                        copyCount = copyCount + 1
                                    End If

                            End Select
                        Next 'sourceList

                    End If  ' If (ix_trg > 0) Then

                End If  ' If (intStartIndex <= .Count - 1) Then

            End With ' destList

            ' Returns the number of slots overwritten. It is 0 when no Add or Modify slot was
            ' found, or when intStartIndex is past the last index.
            Return copyCount
        End Function

        ''' <summary>
        ''' 送信モードがUNITYで有効かどうかを返す.
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV52.Device.Address.CAbbr) As Boolean

            ' Returns False only for NotRegistered; any other SendModeType value counts as
            ' enabled.
            Select Case source.WhatIsMySendMode
                Case KP.SendModeType.NotRegistered, KP.SendModeType.NotRegistered, KP.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select

        End Function

        ''' <summary>
        ''' Copies a V52 entry field by field into dest and returns dest. When dest is Nothing, a
        ''' new object is created and, because dest is ByRef, it is also handed back to the caller's
        ''' variable. Otherwise the existing object is overwritten in place. Nested groups such as
        ''' SendConfiguration and FaxConfiguration are written through as they stand, so dest must
        ''' already hold them. Only ReferLicence is replaced with a new object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV52.Device.Address.CAbbr, _
                                           ByRef dest As DataObjectV611.Device.Address.CAbbr) As DataObjectV611.Device.Address.CAbbr


            If dest Is Nothing Then dest = New DataObjectV611.Device.Address.CAbbr

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' A new ReferLicence drops whatever the destination held, so a slot reused by
                ' MoveCollection keeps no earlier licence values.
                .ReferLicence = New DataObjectV611.Device.Address.Parameter.CReferLicence
                '2016/05/12 CUS-786対応 START
                .ReferLicence.UseReferLicence = "Level"       ' "Level"で固定
                '2016/05/12 CUS-786対応 E N D

                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                ' The group number is always set to "0" rather than copied from the source, unlike
                ' in CGroupAbbr, which copies it.
                .ReferLicence.ReferGroupNo = "0"

                With .SendConfiguration

                    .SendGroup = source.SendConfiguration.SendGroup


                    '2016/05/12 CUS-786対応 START
                    ' EMail宛先設定の変換を追加する
                    '2016/05/12 CUS-786対応 E N D

                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification

                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With

                    End With

                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With


                    .TargetAddressType = source.SendConfiguration.TargetAddressType


                    With .AddressInfo

                        ' Every mode block below is copied whatever the SendMode is, so modes that
                        ' are not selected still carry their source values.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

                        With .FtpServerMode
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                            .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                            .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                            .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                            .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                            .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                        End With


                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With

                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With

                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With

                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With

                        ' This AbbrNo belongs to the nested address info and is separate from the
                        ' top-level AbbrNo set earlier.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        '2017/06/08 CUS-1730対応 START
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                        '2017/06/08 CUS-1730対応 E N D

                    End With  'source.SendConfiguration.AddressInfo


                    '2016/05/12 CUS-786対応 E N D

                End With  'source.SendConfiguration

                '2016/05/12 CUS-786対応 START
                ' Fax送信設定の変換を追加する
                '2016/05/12 CUS-786対応 E N D

                With .FaxConfiguration

                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With

                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With

                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck

                    End With

                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With

                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD

                    End With

                    With .IfaxMode

                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                            With .ResolutionCapability
                                ' The V52 resolution flags are strings while the V611 ones are
                                ' Booleans, so each goes through ChengeBoolean, where an empty
                                ' string becomes False.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With

                            With .PaperCapability
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With

                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With

                        End With 'source.FaxConfiguration.IfaxMode.Capability
                    End With 'source.FaxConfiguration.IfaxMode

                End With 'source.FaxConfiguration

                'Common
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            ' The returned value and dest refer to the same object, so a caller may use either
            ' one.
            Return dest

        End Function

        ''' <summary>
        ''' Maps "" to False, and Nothing too, since VB string comparison treats Nothing as equal to
        ''' "". Anything else goes through CBool, so "True" and "1" give True and "0" gives False.
        ''' Text that CBool cannot read raises InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            If (strParam = "") Then
                Return False
            Else
                Return CBool(strParam)
            End If

        End Function

        ''' <summary>
        ''' Unlike CreateCollection, this converts every entry, including NotRegistered ones, and
        ''' uses the reflection-based Convert for each item instead of ConvertItem.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV52.Device.Address.CAbbrCollection) As DataObjectV611.Device.Address.CAbbrCollection
            Dim destList As New DataObjectV611.Device.Address.CAbbrCollection

            For Each item As DataObjectV52.Device.Address.CAbbr In sourceList
                destList.Add(Convert(item))
            Next

            Return destList
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV52.Device.Address.CAbbr) As DataObjectV611.Device.Address.CAbbr
            Dim dest As New DataObjectV611.Device.Address.CAbbr
            '2016/06/01 AB対応 START
            dest.SetDefault(True)
            ' Defaults are set first so the transfer can overwrite them. EditFlag is assigned
            ' after the transfer so the mapped flag is the one that stays.
            CTransferByReflection.Transfer(source, CObj(dest))
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            '2016/06/01 AB対応 E N D
            Return dest
        End Function

    End Class

End Namespace
