' Converts address-book data from the V421 object model into the V611 model: CAbbr entries, group
' entries and program keys. CAbbr entries have two routes. ConvertItem copies fields by hand, and
' the send-mode filter in IsEnableSendMode is applied around it, by CreateCollection when building
' a new list and by MoveCollection when overwriting reserved slots of an existing V611 list.
' Convert instead seeds V611 defaults, copies by reflection and applies no filter. Every path ends
' by translating the V421 edit flag through Common.CCommon.GetEditFlag, assigned after all copying
' so the translated value is what remains.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address

Namespace V421toV611.Address

    '■■■━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━■■■
    '■　アドレス帳短縮元クラス                                       
    '■■■━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━■■■
    Public Class CAbbr


        ''' <summary>
        ''' アドレス帳短縮コレクションの作成
        ''' </summary>
        ''' <param name="sourceList">アドレス帳短縮コレクション</param>
        ''' <returns>アドレス帳短縮コレクション</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbrCollection) As CAbbrCollection

            ' The result holds only entries that pass IsEnableSendMode, in source order. Filtered
            ' entries leave no gap, so a position in the result need not match the same position
            ' in the source. An empty source gives an empty collection.
            Dim dest As New CAbbrCollection
            Dim item As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr

            For Each item In sourceList
                If True = IsEnableSendMode(item) Then
                    ' Passing Nothing makes ConvertItem allocate a fresh V611 entry for each
                    ' source item.
                    dest.Add(ConvertItem(item, Nothing))
                End If
            Next

            Return dest
        End Function

        ''' <summary>
        ''' アドレス帳短縮コレクションの項目を移す
        ''' </summary>
        ''' <param name="sourceList">変換元アドレス帳短縮コレクション</param>
        ''' <param name="destList">変換先アドレス帳短縮コレクション</param>
        ''' <returns>移した数(intStartIndex~Countまで)</returns>
        ''' <remarks>変換型</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbrCollection, _
                                              ByRef destList As CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' intReference records destList positions that may be overwritten. It stays Nothing
            ' until the first match and grows by one element per match, so cnt is its length. j
            ' counts the slots already filled and becomes the return value.
            Dim intReference() As Integer = Nothing
            Dim i As Integer = 0
            Dim cnt As Integer = 0
            Dim j As Integer = 0

            ' Nothing is written and 0 is returned unless intStartIndex is below destList.Count.
            ' With 5 entries, the start index must be 4 or less.
            If intStartIndex < destList.Count Then

                ' Only entries already marked Modified or Appended count as reusable slots; any
                ' other flag at or after intStartIndex leaves that entry untouched.
                For i = intStartIndex To destList.Count - 1

                    Select Case destList.Item(i).EditFlag

                        Case DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified, _
                             DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended
                            ' ReDim Preserve keeps the earlier positions while adding one element,
                            ' and intReference(cnt) is the new last element.
                            ReDim Preserve intReference(cnt)
                            intReference(cnt) = i
                            cnt += 1

                    End Select
                Next

                ' With no reusable slot the source list is never read and 0 is returned.
                If cnt > 0 Then
                    Dim itemsource As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr

                    ' Worked example: destList flags from intStartIndex 2 are Registered,
                    ' Modified, Appended, Modified, giving intReference {3, 4, 5} and cnt 3. With
                    ' five eligible source entries, the first three overwrite positions 3, 4 and 5
                    ' in that order, the other two are dropped, and 3 is returned. With a single
                    ' eligible source entry only position 3 changes and 1 is returned.
                    For Each itemsource In sourceList

                        Select Case itemsource.EditFlag

                            ' Source entries with any other edit flag are skipped and consume no
                            ' slot.
                            Case DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified

                                ' Once j reaches cnt the loop keeps iterating but writes nothing
                                ' more.
                                If j < cnt AndAlso True = IsEnableSendMode(itemsource) Then
                                    ' The slot object is not Nothing, so ConvertItem overwrites
                                    ' its fields in place instead of creating a new entry. Its
                                    ' EditFlag is also replaced by the value translated from the
                                    ' source entry.
                                    ConvertItem(itemsource, destList.Item(intReference(j)))
                                    j += 1
                                End If

                        End Select
                    Next
                End If
            End If

            ' The count of slots filled, never more than cnt; reserved positions beyond j keep
            ' their previous content.
            Return j

        End Function

        ''' <summary>
        ''' 現在の機器の機能で使用可能なユーザーモードか
        ''' </summary>
        ''' <param name="source">変換元クラス</param>
        ''' <returns>可・不可値</returns>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr) As Boolean

            ' Entries whose send mode is Box or NotRegistered are rejected; every other value
            ' falls through to True.
            Select Case source.WhatIsMySendMode()
                Case DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.SendModeType.Box, _
                     DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
            End Select

            Return True

        End Function

        ''' <summary>
        ''' アドレス帳短縮号の項目を移す
        ''' </summary>
        ''' <param name="source">変換元クラス</param>
        ''' <param name="dest">変換先クラス</param>
        ''' <returns>変換先クラス</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr _
                                           ) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr
            ' Supplying dest lets a caller update an existing V611 entry in place. With Nothing a
            ' new one is created, and because dest is ByRef the caller's variable then refers to
            ' it as well as the return value.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr
            End If

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is replaced by a new object rather than updated. Only the referable
                ' level comes from the source; UseReferLicence is fixed to "Level" and
                ' ReferGroupNo to "0" whatever the source held.
                .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' Unlike ReferLicence, SendConfiguration and every nested object below are updated
                ' in place rather than created. dest must therefore already hold them, or the
                ' access raises NullReferenceException.
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup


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
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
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
                ' FaxConfiguration and its nested objects are likewise written in place and must
                ' already exist on dest.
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
                        ' Both flags are read back from dest, so they must be assigned before this
                        ' check. When the V.34 modem stays on, ECM off is cleared: source
                        ' IsV34ModemOFF False with IsEcmOFF True yields IsEcmOFF False. With
                        ' IsV34ModemOFF True, IsEcmOFF is copied unchanged.
                        If False = .IsV34ModemOFF Then
                            If True = .IsEcmOFF Then
                                .IsEcmOFF = False
                            End If
                        End If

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
                                ' The V421 resolution values are strings while V611 holds
                                ' Booleans; ChengeBoolean maps each one.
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

                        End With

                    End With

                End With
                ' GetEditFlag translates the V421 edit-flag enumeration into the V611 one; it is
                ' set after all field copies.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Empty text maps to False, and so does Nothing, because the VB = operator treats Nothing
        ''' as an empty string. Other text goes through CBool: "True" gives True, "0" gives False
        ''' and "1" gives True. Text that is neither a Boolean nor a number throws
        ''' InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = String.Empty Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

        ''' <summary>
        ''' アドレス帳短縮コレクション変換
        ''' </summary>
        ''' <param name="sourceList">アドレス帳短縮コレクション</param>
        ''' <returns>アドレス帳短縮コレクション</returns>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbrCollection) As CAbbrCollection

            ' Unlike CreateCollection, every source entry is converted with no send-mode filter,
            ' so positions match the source one to one.
            Dim dest As New CAbbrCollection
            Dim item As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr

            For Each item In sourceList
                dest.Add(Convert(item))
            Next

            Return dest
        End Function

        ''' <summary>
        ''' アドレス帳短縮号の変換
        ''' </summary>
        ''' <param name="source">アドレス帳短縮号</param>
        ''' <returns>アドレス帳短縮号</returns>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr
            ' Defaults are applied before the transfer so that values copied from the source take
            ' precedence over them.
            dest.SetDefault(True)
            ' CObj widens dest to the Object parameter. dest is a class instance, so the transfer
            ' writes into this same object.
            CTransferByReflection.Transfer(source, CObj(dest))

            ' Assigned after the transfer so the translated flag replaces whatever value EditFlag
            ' held at that point.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class

    '■■■━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━■■■
    '■　グループアドレス帳コレクション元クラス                                        
    '■■■━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━■■■
    Public Class CGroupAbbr

        ''' <summary>
        ''' グループアドレス帳コレクション変換
        ''' </summary>
        ''' <param name="sourceList">グループアドレス帳コレクション</param>
        ''' <returns>グループアドレス帳コレクション</returns>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CGroupAbbrCollection) As CGroupAbbrCollection

            ' Every group entry is converted, in source order, with no filter.
            Dim dest As New CGroupAbbrCollection
            Dim item As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CGroupAbbr

            For Each item In sourceList
                dest.Add(Convert(item))
            Next

            Return dest
        End Function

        ''' <summary>
        ''' グループアドレス帳の変換
        ''' </summary>
        ''' <param name="source">グループアドレス帳</param>
        ''' <returns>グループアドレス帳</returns>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CGroupAbbr
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CGroupAbbr
            ' Defaults come first, and the explicit assignments below then replace the members
            ' they name.
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' A new list is built, and each number string is appended in source order, so dest
            ' does not share the source list object. An empty source list leaves it empty.
            dest.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.Parameter.CAbbrNoList

            Dim abbrNo As String

            For Each abbrNo In source.AbbrNoList
                dest.AbbrNoList.Add(abbrNo)
            Next

            dest.Model = source.Model
            ' Unlike CAbbr.ConvertItem, all three ReferLicence values are copied from the source.
            ' dest.ReferLicence is not created here, so it must already exist after SetDefault.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            ' Set last so the translated value is the one kept.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function


    End Class

    '■■■━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━■■■
    '■　プログラムキーコレクション変換元クラス                                     
    '■■■━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━■■■
    Public Class CProgramKey

        ''' <summary>
        ''' プログラムコレクション変換
        ''' </summary>
        ''' <param name="sourceList">プログラムキーコレクション</param>
        ''' <returns>プログラムキーコレクション</returns>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CProgramKeyCollection) As CProgramKeyCollection

            ' Every program key is converted in source order.
            Dim dest As New CProgramKeyCollection
            Dim item As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CProgramKey

            For Each item In sourceList
                dest.Add(Convert(item))
            Next

            Return dest
        End Function

        ''' <summary>
        ''' プログラムキーの変換
        ''' </summary>
        ''' <param name="source">プログラム</param>
        ''' <returns>プログラム</returns>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CProgramKey
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CProgramKey
            ' Same sequence as CAbbr.Convert: defaults, then the reflection copy, then the
            ' translated edit flag.
            dest.SetDefault(True)

            CTransferByReflection.Transfer(source, CObj(dest))

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function


    End Class


End Namespace
