' Converts address book entries from the V34 data objects into their V611 counterparts.
' CreateCollection builds a fresh V611 collection by running ConvertItem on each V34 entry whose
' send mode passes IsEnableSendMode. MoveCollection instead overwrites V611 entries already held
' in a destination list, matching eligible source entries to eligible destination slots in order.
' ConvertItem does the field-by-field copy into a new or supplied V611 object, using ChengeBoolean
' and GetEditFlag from the imported CCommon module for the values that are not copied as they
' stand. Both collection methods apply the same send-mode filter, so entries whose send mode is
' NotRegistered never reach the V611 side.
Option Explicit On 
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common


Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V34toV611.Common.CCommon

Namespace V34toV611.Address

    ''' <summary>
    ''' Holds only shared methods and keeps no instance state, so each call works solely on its
    ''' arguments.
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' Returns a new collection and only reads sourceList. Entries are added in source order,
        ''' and a filtered-out entry leaves no gap: three source entries with the second
        ''' NotRegistered give a two-entry result holding the first and third. An empty sourceList
        ''' yields an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection

            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection

            ' 1 件ずつ変換し DestList に追加する（送信しないモード以外）
            For Each source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr In sourceList
                If CAbbr.IsEnableSendMode(source) Then
                    ' Passing Nothing makes ConvertItem allocate a fresh V611 object for each
                    ' entry, so no destination object is shared between entries.
                    destList.Add(ConvertItem(source, Nothing))
                End If
            Next

            ' 変換したコレクションを返す。
            CreateCollection = destList
        End Function

        ''' <summary>
        ''' Overwrites, in place, the V611 entries of destList at or after intStartIndex whose
        ''' EditFlag is Appended or Modified, and returns how many were overwritten. Source entries
        ''' feed them in source order. destList itself is never replaced or resized despite being
        ''' ByRef; only the items it already holds change. Once every collected slot is filled,
        ''' surplus source entries are dropped, and surplus slots keep their current contents.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection, _
                                            ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection _
                                            , ByVal intStartIndex As Integer) As Integer

            Dim i As Integer
            ' k counts the slots filled so far and doubles as the index into intEditContainer. It
            ' starts at 0 by default, which is also the result when nothing qualifies.
            Dim k As Integer

            ' DestList の着目部分
            Dim intEditContainer() As Integer = Nothing

            '着目部分の数
            Dim intEditCount As Integer = 0

            ' 移動件数
            MoveCollection = 0

            ' Nothing is moved and 0 is returned unless intStartIndex is below destList.Count.
            If intStartIndex < destList.Count Then
                ' First pass: record, in ascending order, the destList positions that may be
                ' overwritten. Example: intStartIndex = 2 and destList flags Appended, Registered,
                ' Modified at positions 2 to 4 give intEditContainer = {2, 4} and intEditCount =
                ' 2.
                For i = intStartIndex To destList.Count - 1
                    ' 確認すべき項目かどうか
                    Select Case destList.Item(i).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended _
                                , DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified

                            ' 該当する場合（初期化されていないはじめはM$P$）
                            ReDim Preserve intEditContainer(intEditCount)

                            ' 該当したデバイスリスト（Dest)上の位置
                            intEditContainer(intEditCount) = i

                            ' 該当件数のアップ
                            intEditCount += 1

                        ' Every other flag leaves the position out, so those destination entries
                        ' are never touched.
                        Case Else

                    End Select
                Next

                ' 修正または追加のあるデータがあれば・・・
                If intEditCount > 0 Then
                    ' Sorce から順番に確認
                    For Each objSrc As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr In sourceList
                        ' Second pass: only source entries flagged Registered, Appended or Deleted
                        ' are candidates. Entries with any other flag are skipped without using up
                        ' a slot.
                        Select Case objSrc.EditFlag
                                ' 追加、移動のものを複写
                            Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered _
                                            , DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended _
                                            , DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' 上の三つのパターンについては更新されない
                                If CAbbr.IsEnableSendMode(objSrc) AndAlso k < intEditCount Then
                                    ' Passing an existing object makes ConvertItem rewrite it
                                    ' field by field instead of allocating, so the change shows
                                    ' through destList. Continuing the example, source flags
                                    ' Registered, Modified, Appended, Deleted (all sendable) put
                                    ' the first into position 2 and the third into position 4. The
                                    ' fourth is dropped because k has reached 2.
                                    ConvertItem(objSrc, destList.Item(intEditContainer(k)))
                                    k += 1
                                End If
                            Case Else
                        End Select
                    Next
                End If
            End If
            ' Returns the number of overwritten slots, which lies between 0 and intEditCount.
            MoveCollection = k
        End Function


        ''' <summary>
        ''' 送信設定が対象でないアドレス帳は、削除する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr) As Boolean
            ' Returns False only when WhatIsMySendMode is NotRegistered; every other send mode
            ' counts as sendable, so the entry is converted.
            Select Case source.WhatIsMySendMode
                Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.SendModeType.NotRegistered _
                        , DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.SendModeType.NotRegistered _
                        , DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
            End Select
            Return True
        End Function

        ''' <summary>
        ''' Copies one V34 entry into dest and returns that same object. When dest is Nothing, a new
        ''' V611 entry is created and, because dest is ByRef, also handed back to the caller's
        ''' variable. Apart from ReferLicence, nested objects such as SendConfiguration,
        ''' FaxConfiguration and their children are written into rather than created, so they must
        ''' already exist on dest. Fields of dest not listed here keep whatever value they had.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr
            End If
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is always replaced by a new object, so any licence setting on a
                ' reused dest is lost; only ReferPossibleLevel comes from the source.
                .ReferLicence = New CReferLicence
                ' Every converted entry gets level-based reference with group "0", whatever the
                ' source held.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"
                ' Send settings are copied mode by mode (e-mail, FTP, SMB, box, fax, I-fax, SIP
                ' fax, IP address fax, WebDAV), each into its own sub-object, so a value set for
                ' one mode never feeds another.
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification

                        ' VIP-V61-03-1096 Add start
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                        ' VIP-V61-03-1096 Add end

                    End With

                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With
                    .TargetAddressType = source.SendConfiguration.TargetAddressType
                    With .AddressInfo
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With
                        ' FTP user, password, folder, address and port are copied verbatim; no
                        ' conversion or validation happens here.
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

                        ' VIP-V61-03-1069 Add start
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        ' VIP-V61-03-1069 Add end

                        ' VIP-V61-03-1070 Add start
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        ' VIP-V61-03-1070 Add end
                        ' VIP-V61-03-1057 Add Start
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        ' The S/MIME address type, certificate size and certificate data all come
                        ' from the same source setting, so CertSize and CertData stay a matched
                        ' pair.
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        ' VIP-V61-03-1057 Add end
                    End With
                End With
                ' Fax settings follow: the network fax model, the common line and transmission
                ' options, the send options including the timer, and the I-fax capabilities.
                With .FaxConfiguration
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With

                        ' VIP-V61-03-1096 Add start
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        ' VIP-V61-03-1096 Add end

                        ' VIP-V61-03-1072 Add start
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        ' VIP-V61-03-1072 Add end

                        ' VIP-V61-03-1073 Add start
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                        ' VIP-V61-03-1073 Add end

                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With

                        ' VIP-V61-03-1078 Add start
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        ' VIP-V61-03-1078 Add end

                        ' VIP-V61-03-1079 Add start
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                        ' VIP-V61-03-1079 Add end
                    End With
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                        ' The timer's enable flag and its Hour and Minute are copied separately,
                        ' with no range check on the time values.
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With

                        ' VIP-V61-03-1096 Add start
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        ' VIP-V61-03-1096 Add end

                        ' VIP-V61-03-1096 Add start
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                        ' VIP-V61-03-1096 Add end
                    End With
                    With .IfaxMode
                        ' The I-fax capability flag and the resolution flags are passed through
                        ' ChengeBoolean from CCommon rather than copied as they stand. The paper
                        ' width and compression flags below are plain copies.
                        With .Capability
                            ' V34->V611 Add start
                            .IsIfaxCapability = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)
                            With .ResolutionCapability
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            ' V34->V611 Add end

                            ' VIP-V61-03-1066 Add start
                            With .PaperCapability
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With
                            ' VIP-V61-03-1066 Add end

                            ' VIP-V61-03-1096 Add Start
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                            ' VIP-V61-03-1096 Add end

                        End With
                    End With

                End With

                '  VIP-V61-03-1033 Add start
                .EditFlag = GetEditFlag(source.EditFlag)
                '  VIP-V61-03-1033 Add end

            End With
            ' EditFlag has just been set through GetEditFlag from the source's V34 flag rather
            ' than copied directly. dest is both returned and left in the caller's ByRef variable,
            ' so callers may use either.
            Return dest
        End Function
    End Class


End Namespace
