' Converts V66 address-book abbreviation entries into V34 entries, either as new objects or by
' writing into V34 entries that already exist. CreateCollection and MoveCollection pass each
' source entry through IsEnableSendMode, then through ConvertItem, which copies the send, fax and
' Internet-fax settings field by field. MoveCollection reuses existing destination slots instead
' of adding entries. The Convert overloads take a separate path: they build a defaulted V34
' object, hand it to CTransferByReflection.Transfer, and apply no send-mode filtering. Every path
' ends by mapping the edit flag through Common.CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common

Namespace V66toV34.Address

    Public Class CAbbr

        ''' <summary>
        ''' Builds a new V34 collection and skips any entry whose send mode IsEnableSendMode
        ''' rejects, so the result can be shorter than the input. Surviving entries keep their
        ''' source order, and each is a fresh object because ConvertItem receives Nothing.
        ''' </summary>
        Public Overloads Shared Function CreateCollection( _
                                    ByVal sourceList As DataObjectV66.Device.Address.CAbbrCollection) _
                                    As DataObjectV34.Device.Address.CAbbrCollection

            Dim destList As New DataObjectV34.Device.Address.CAbbrCollection()

            ' sourceListの内容をdestListに変換し追加
            For Each source As DataObjectV66.Device.Address.CAbbr In sourceList
                If CAbbr.IsEnableSendMode(source) Then
                    destList.Add(CAbbr.ConvertItem(source, Nothing))
                End If
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Writes eligible source entries into existing destination entries rather than adding new
        ''' ones, and returns how many were written. A destination slot is reusable only if it sits
        ''' at or after intStartIndex and its edit flag is Deleted or Registered. A source entry is
        ''' eligible only if its flag is Appended or Modified and its send mode passes
        ''' IsEnableSendMode. The list's length never changes, so surplus eligible sources are not
        ''' written anywhere.
        ''' </summary>
        Public Overloads Shared Function MoveCollection( _
                            ByVal sourceList As DataObjectV66.Device.Address.CAbbrCollection, _
                            ByRef destList As DataObjectV34.Device.Address.CAbbrCollection, _
                            ByVal intStartIndex As Integer) _
                            As Integer
            Dim i As Integer
            Dim Cnt As Integer
            Dim indexArray() As Integer = Nothing
            Dim sourceArrayCnt As Integer
            Dim source As DataObjectV66.Device.Address.CAbbr

            Cnt = 0
            sourceArrayCnt = 0
            With destList
                ' An intStartIndex past the last item, which includes any index on an empty list,
                ' skips all work and returns 0.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        ' The two empty Case branches fall through to the slot-recording code
                        ' below, and any other flag skips the slot. Example: with intStartIndex 2,
                        ' index 2 Registered, index 3 carrying another flag and index 4 Deleted,
                        ' indexArray becomes {2, 4} and Cnt is 2.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                            Case Else
                                Continue For
                        End Select
                        ' indexArray grows by one element per matching slot, so it always holds
                        ' exactly Cnt ascending destination indexes.
                        ReDim Preserve indexArray(Cnt)
                        indexArray(Cnt) = i
                        Cnt += 1
                    Next

                    ' With no reusable slot, no source entry is examined and 0 is returned.
                    If Cnt > 0 Then
                        For Each source In sourceList
                            Select Case source.EditFlag
                                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                        DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                        DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Once every slot is filled, the remaining items are not
                                    ' moved.
                                    If CAbbr.IsEnableSendMode(source) Then
                                        ' The capacity check runs only for entries that would be
                                        ' written, so ineligible sources never end the loop; the
                                        ' first eligible source found after all Cnt slots are used
                                        ' stops it.
                                        If sourceArrayCnt >= Cnt Then Exit For
                                        ' ConvertItem overwrites AbbrNo with the source value, so
                                        ' the slot's own number is saved here and restored after
                                        ' the call. Every other field ConvertItem sets, EditFlag
                                        ' included, takes the source's value. Continuing the
                                        ' example, the first two eligible sources land in slots 2
                                        ' and 4, and the method returns 2.
                                        Dim strAbbrNo As String = .Item(indexArray(sourceArrayCnt)).AbbrNo
                                        CAbbr.ConvertItem(source, .Item(indexArray(sourceArrayCnt)))
                                        .Item(indexArray(sourceArrayCnt)).AbbrNo = strAbbrNo
                                        sourceArrayCnt += 1
                                    End If
                            End Select
                        Next
                    End If

                End If
            End With

            ' The return value counts only slots actually written, which is never more than Cnt.
            Return sourceArrayCnt
        End Function


        ''' <summary>
        ''' Returns False when the entry's send mode is NotRegistered or IPAddressFax, and True for
        ''' every other mode. CreateCollection and MoveCollection use it to leave such entries out
        ''' of the V34 data.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV66.Device.Address.CAbbr) As Boolean
            Dim bReturn = True

            Select Case source.WhatIsMySendMode()
                Case DataObjectV66.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                        DataObjectV66.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                        DataObjectV66.Device.Common.CEnumDefine.SendModeType.IPAddressFax

                    bReturn = False

                Case Else
                    bReturn = True
            End Select

            Return bReturn
        End Function

        ''' <summary>
        ''' Copies one V66 entry into dest field by field and returns that same object. When dest is
        ''' Nothing, a new V34 entry is created, and because dest is ByRef the caller's variable is
        ''' set to it too. On an existing dest, members this method does not assign keep their
        ''' previous values, which matters when MoveCollection reuses a slot.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV66.Device.Address.CAbbr, _
                                      ByRef dest As DataObjectV34.Device.Address.CAbbr) _
                                      As DataObjectV34.Device.Address.CAbbr

            If dest Is Nothing Then
                dest = New DataObjectV34.Device.Address.CAbbr()
            End If

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is replaced with a new object rather than copied. Only the
                ' permitted level comes from the source; the usage is fixed to "Level" and the
                ' group number to "0", whatever the source held.
                .ReferLicence = New DataObjectV34.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup

                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification

                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With

                    End With

                    ' not convert SendResultInfo data.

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

                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        ' The S/MIME members are assigned one by one into the SmimeSetting object
                        ' dest already holds; no new SmimeSetting object is created here.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        ' SmimeData is assigned as a whole value rather than member by member.
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With

                'FaxConfiguration 
                With .FaxConfiguration
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                            ' For the source lines "Line3" and "Line4", the CommLine member of
                            ' this object is set to "None" after Line has been copied; Line itself
                            ' keeps the source text.
                            If source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") OrElse _
                            source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4") Then
                                .CommLine = "None"
                            End If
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
                                ' The V66 resolution flags are strings while the V34 ones are
                                ' Booleans, so each goes through ChengeBoolean, and an empty value
                                ' becomes False.
                                .IsResol200_100 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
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
                        End With
                    End With
                End With


                ' The edit flag is set last, mapped from the V66 value by
                ' Common.CCommon.GetEditFlag.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)


            End With

            Return dest
        End Function


        ''' <summary>
        ''' Turns a flag string into a Boolean. An empty string gives False, and so does Nothing,
        ''' because VB string comparison treats it as empty. Anything else goes to CBool: "True"
        ''' gives True, "0" gives False, and text CBool cannot parse raises InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            End If
            Return CBool(strParam)
        End Function


        ''' <summary>
        ''' Converts every source entry through the reflection-based Convert overload, in order.
        ''' Unlike CreateCollection, it applies no send-mode filter, so the result always has as
        ''' many entries as the source.
        ''' </summary>
        Public Overloads Shared Function Convert( _
                                    ByVal sourceList As DataObjectV66.Device.Address.CAbbrCollection) _
                                    As DataObjectV34.Device.Address.CAbbrCollection

            Dim destList As New DataObjectV34.Device.Address.CAbbrCollection()

            ' sourceListの内容をdestListに変換し追加
            For Each source As DataObjectV66.Device.Address.CAbbr In sourceList
                destList.Add(Convert(source))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Starts from a new V34 entry with SetDefault(True), so members the transfer leaves alone
        ''' keep that default state. EditFlag is assigned after the transfer, so the value from
        ''' GetEditFlag replaces whatever the transfer wrote there.
        ''' </summary>
        Public Overloads Shared Function Convert( _
                                        ByVal source As DataObjectV66.Device.Address.CAbbr) _
                                        As DataObjectV34.Device.Address.CAbbr

            Dim dest As New DataObjectV34.Device.Address.CAbbr()
            dest.SetDefault(True)
            ' destData refers to the same object as dest, so whatever Transfer changes on that
            ' object is what dest returns.
            Dim destData As Object = dest

            'reedit if there be different attribute's copy begin---------->
            CTransferByReflection.Transfer(source, destData)
            'reedit if there be different attribute's copy end------------>

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class

End Namespace
