' Converts address-book data objects from the V70 model to the V74 model for three kinds of
' entries: CAbbr, CGroupAbbr and CProgramKey. CAbbr has two routes. CreateCollection and
' MoveCollection copy field by field through ConvertItem and skip entries that IsEnableSendMode
' rejects, while the Convert overloads copy every entry by setting defaults and calling
' CTransferByReflection.Transfer. CreateCollection appends to a new list, whereas MoveCollection
' overwrites chosen slots of an existing V74 list. Every conversion of a single CAbbr, CGroupAbbr
' or CProgramKey ends by passing EditFlag through Common.CCommon.GetEditFlag.
Imports System
Imports System.Collections.Generic
Imports DRADEVIO.bt.psa.v4.DataObjectV70
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV74

Namespace V70toV74.Address
    ''' <summary>The class to convert to CAbbrCollection for V70 source</summary>
    Public Class CAbbr

        ''' <summary>
        ''' Create CAbbrCollection class from CAbbrCollection(V70) class
        ''' </summary>
        ''' <param name="sourceList">The original CAbbrCollection(V70) class to create.</param>
        ''' <returns>The converted CAbbrCollection class.</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV70.Device.Address.CAbbrCollection) As DataObjectV74.Device.Address.CAbbrCollection

            ' A new collection is built on each call. Surviving entries keep their source order,
            ' so positions shift when entries are dropped: three sources where the second is
            ' NotRegistered give two entries, and the third source ends up at position 1.
            Dim dest As New DataObjectV74.Device.Address.CAbbrCollection

            For Each source As DataObjectV70.Device.Address.CAbbr In sourceList

                '特定の機能や対応が保証されていない場合、機能追加、機能削除など何らかの条件で宛先(sendmode)が変わり、それに対応できない場合、
                '対応出来ない宛先については保持しない

                If IsEnableSendMode(source) Then
                    ' Passing Nothing makes ConvertItem build a new V74 CAbbr, and that new object
                    ' is the one added.
                    dest.Add(ConvertItem(source, Nothing))
                End If

            Next


            Return dest
        End Function

        ''' <summary>
        ''' Overwrites entries of an existing destList instead of appending to it. Destination slots
        ''' from intStartIndex onward whose EditFlag is 2 or 4 are gathered in order. Then each
        ''' source whose EditFlag is 0, 1 or 3 and whose send mode passes IsEnableSendMode is
        ''' written into the next gathered slot. Returns the number of slots written. Example: flags
        ''' 0,2,1,4 with intStartIndex 1 give slots 1 and 3. With three qualifying sources, the
        ''' first two fill slots 1 and 3, the third is skipped, and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV70.Device.Address.CAbbrCollection, ByRef destList As DataObjectV74.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            Dim intCnt As Integer = 0
            ' Grows by one element per matching slot through ReDim Preserve. It stays Nothing when
            ' no slot matches, which is why the fill loop is guarded by intCnt > 0.
            Dim index() As Integer = Nothing
            ' Position within index of the next slot to fill; it also serves as the return value.
            Dim intUnityIndex As Integer = 0

            With destList
                ' Nothing is written and 0 is returned when intStartIndex is past the last index.
                If Not intStartIndex > .Count - 1 Then

                    For ii As Integer = intStartIndex To .Count - 1
                        Select Case .Item(ii).EditFlag
                            Case 2, 4
                                ReDim Preserve index(intCnt)
                                index(intCnt) = ii

                                intCnt = intCnt + 1

                        End Select
                    Next

                    If intCnt > 0 Then
                        ' Sources are walked in collection order, so the n-th qualifying source
                        ' lands in the n-th gathered slot.
                        For Each source As DataObjectV70.Device.Address.CAbbr In sourceList
                            ' Sources with any other EditFlag value are never written and do not
                            ' use up a slot.
                            Select Case source.EditFlag
                                Case 0, 1, 3

                                    '特定の機能や対応が保証されていない場合、機能追加、機能削除など何らかの条件で宛先(sendmode)が変わり、それに対応できない場合、
                                    '対応出来ない宛先については保持しない
                                    If IsEnableSendMode(source) Then

                                        ' The slot item is not Nothing, so ConvertItem writes into
                                        ' that existing object and its return value is not needed.
                                        ' Qualifying items beyond the last slot are not converted.
                                        If intUnityIndex >= intCnt Then Exit For
                                        ConvertItem(source, .Item(index(intUnityIndex)))
                                        intUnityIndex = intUnityIndex + 1

                                    End If

                            End Select
                        Next

                    End If
                End If
            End With

            ' This is zero when intStartIndex is past the end, when no slot qualifies or when no
            ' source qualifies, and it never exceeds intCnt.
            Return intUnityIndex
        End Function

        ''' <summary>
        ''' This filter is shared by CreateCollection and MoveCollection. The Convert overloads do
        ''' not call it, so they keep NotRegistered entries.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV70.Device.Address.CAbbr) As Boolean

            ' Only SendModeType.NotRegistered gives False; every other value of WhatIsMySendMode
            ' is accepted.
            Select Case source.WhatIsMySendMode
                Case SendModeType.NotRegistered, SendModeType.NotRegistered, SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select

        End Function

        ''' <summary>
        ''' Create CAbbr class from CAbbr(V70) class
        ''' </summary>
        ''' <param name="source">The original CAbbr(V70) class to create.</param>
        ''' <returns>The converted CAbbr class.</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV70.Device.Address.CAbbr, ByRef dest As DataObjectV74.Device.Address.CAbbr) As DataObjectV74.Device.Address.CAbbr

            ' dest is ByRef, so when the caller passes Nothing the new object is also written back
            ' to the caller's variable. When an object is passed, its fields are overwritten in
            ' place and the same reference is returned. Nested members such as SendConfiguration
            ' and FaxConfiguration are written through rather than replaced, so they must already
            ' exist on dest or a NullReferenceException follows.
            If dest Is Nothing Then dest = New DataObjectV74.Device.Address.CAbbr
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is the only nested object replaced with a new instance, so earlier
                ' values on dest are discarded. UseReferLicence and ReferGroupNo receive fixed
                ' values rather than source values; only ReferPossibleLevel is copied.
                .ReferLicence = New DataObjectV74.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"                          'PG-SVの場合、"Level"を与えていた。
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel       'PG-SVの場合、"1"を与えていた。
                .ReferLicence.ReferGroupNo = "0"        'MKC7Eで導入されたパラメータだが

                ' Each send-configuration field is copied one to one, including FTP, SMB and
                ' WebDAV credentials and S/MIME certificate data. This path does not use the
                ' reflection transfer, so a field added to both models has to be added here by
                ' hand.
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        .EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With
                    .TargetAddressType = source.SendConfiguration.TargetAddressType
                    With .AddressInfo
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        .EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        With .FtpServerMode
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                            .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                            .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                            .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                            .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                            '↓はWEBの問題から追加されたパラメータ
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
                        .FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        .IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        .SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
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
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With
                With .FaxConfiguration
                    With .NetworkFaxMode
                        .Model = source.FaxConfiguration.NetworkFaxMode.Model
                    End With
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
                                ' The V70 resolution flags are strings and the V74 ones are
                                ' Booleans, so each goes through ChengeBoolean, which maps empty
                                ' to False.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)   'PG-DDCNTOの都合でString→boolに
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)   'PG-DDCNTOの都合でString→boolに
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)   'PG-DDCNTOの都合でString→boolに
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)   'PG-DDCNTOの都合でString→boolに
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)   'PG-DDCNTOの都合でString→boolに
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

                ' EditFlag is passed through GetEditFlag rather than copied directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)                                '追加

            End With

            Return dest
        End Function

        ''' <summary>
        ''' An empty string or Nothing (which VB compares equal to "") gives False. Anything else
        ''' goes to CBool, which accepts "True" or "False" in any letter case and numeric strings
        ''' (nonzero gives True). CBool throws InvalidCastException for other text such as "yes".
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            'PG-DDCNTOの指摘より、追加

            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If

        End Function

        ''' <summary>
        ''' Unlike CreateCollection, this keeps every source entry, including NotRegistered ones,
        ''' and builds each one through the single-item Convert below. For example, three sources
        ''' give three destination entries in the same order.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV70.Device.Address.CAbbrCollection) As DataObjectV74.Device.Address.CAbbrCollection
            Dim destList = New DataObjectV74.Device.Address.CAbbrCollection()

            For Each list As DataObjectV70.Device.Address.CAbbr In sourceList
                destList.Add(Convert(list))
            Next

            Return destList
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV70.Device.Address.CAbbr) As DataObjectV74.Device.Address.CAbbr
            ' Always builds a new V74 CAbbr; unlike ConvertItem, it cannot fill an existing
            ' object.
            Dim dest = New DataObjectV74.Device.Address.CAbbr()
            'パラメーターの初期化
            dest.SetDefault(True)

            CTransferByReflection.Transfer(source, CObj(dest))

            ' Set after the transfer so that the GetEditFlag result replaces any EditFlag value
            ' the transfer left on dest.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class
    ''' <summary>The class to convert to CGroupAbbrCollection for V70 source</summary>
    Public Class CGroupAbbr

        ''' <summary>
        ''' Keeps every source entry in order, creating one new V74 CGroupAbbr per source.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV70.Device.Address.CGroupAbbrCollection) As DataObjectV74.Device.Address.CGroupAbbrCollection
            Dim destList = New DataObjectV74.Device.Address.CGroupAbbrCollection()

            For Each list As DataObjectV70.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(list))
            Next

            Return destList
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV70.Device.Address.CGroupAbbr) As DataObjectV74.Device.Address.CGroupAbbr
            Dim dest = New DataObjectV74.Device.Address.CGroupAbbr()
            'パラメーターの初期化
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' A new list replaces whatever AbbrNoList dest held after SetDefault, and the numbers
            ' are copied one by one as strings, so dest does not share the V70 list object.
            dest.AbbrNoList = New DataObjectV74.Device.Address.Parameter.CAbbrNoList()
            For Each list As String In source.AbbrNoList
                dest.AbbrNoList.Add(list)
            Next

            dest.Model = source.Model
            ' Unlike CAbbr.ConvertItem, all three ReferLicence values are copied from source.
            ' dest.ReferLicence is written through here, so it must already exist after
            ' SetDefault.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class
    ''' <summary>The class to convert to CProgramKeyCollection for V70 source</summary>
    Public Class CProgramKey

        ''' <summary>
        ''' Same shape as the CAbbr Convert path: every entry is kept and order is preserved.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV70.Device.Address.CProgramKeyCollection) As DataObjectV74.Device.Address.CProgramKeyCollection
            Dim destList = New DataObjectV74.Device.Address.CProgramKeyCollection()

            For Each list As DataObjectV70.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(list))
            Next

            Return destList
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV70.Device.Address.CProgramKey) As DataObjectV74.Device.Address.CProgramKey
            Dim dest = New DataObjectV74.Device.Address.CProgramKey()
            'パラメーターの初期化
            dest.SetDefault(True)

            ' SetDefault runs first and the transfer second; EditFlag is mapped last so that its
            ' result wins.
            CTransferByReflection.Transfer(source, CObj(dest))

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class
End Namespace
