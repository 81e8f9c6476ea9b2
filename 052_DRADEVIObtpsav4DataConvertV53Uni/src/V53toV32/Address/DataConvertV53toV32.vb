' Converts V53 address-book data (addresses, groups, program keys) and network IP-filtering
' settings into their V32 counterparts. It uses two copying styles. CAbbr.ConvertItem, CGroupAbbr
' and CIPFiltering assign fields one by one. CAbbr.Convert and CProgramKey fill a defaulted V32
' object through CTransferByReflection. The address, group and program-key conversions pass
' EditFlag through CCommon.GetEditFlag. CAbbr also filters entries by send mode: CreateCollection
' builds a new V32 list from the sendable ones, and MoveCollection writes them into existing V32
' slots already flagged as edited.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV32.Common

Namespace V53toV32.Address
#Region "アドレス帳アドレス関連"
    ''' <summary>
    ''' Shared-only converter for V53 address entries. Its methods either build a new V32 collection
    ''' (CreateCollection, Convert) or overwrite slots of an existing one (MoveCollection).
    ''' </summary>
    Public Class CAbbr

        ' --- 送信可能な送信モードかを返す ---
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV53.Device.Address.CAbbr) As Boolean
            ' The send mode is read once from the source and tested below. Entries that fail this
            ' test are skipped by both CreateCollection and MoveCollection.
            Dim enTargetSendMode As DataObjectV53.Device.Common.CEnumDefine.SendModeType = source.WhatIsMySendMode

            ' Select Case True runs the first branch whose expression is True. Only the None and
            ' WebDav modes reach the False branch.
            Select Case True
                Case enTargetSendMode = DataObjectV53.Device.Common.CEnumDefine.SendModeType.None, _
                     enTargetSendMode = DataObjectV53.Device.Common.CEnumDefine.SendModeType.WebDav, _
                     enTargetSendMode = DataObjectV53.Device.Common.CEnumDefine.SendModeType.None

                    ' ICCカード　、　WebDAV、　SSDirectは未対応の為変換を行わない
                    Return False

                ' Every other send mode, including any added later to SendModeType, is treated as
                ' convertible.
                Case Else
                    Return True
            End Select
        End Function


        '-------------------------------------------------------------------------------
        ' <summary>
        '     アドレス帳(アドレス)を変換するメソッド
        ' </summary>
        ' <param name="sourceList">変換元となるコレクションクラス(アドレス)</param>
        ' <remarks></remarks>
        '-------------------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObjectV32.Device.Address.CAbbrCollection
            ' Output order follows sourceList, minus the entries whose send mode is rejected. Each
            ' kept entry becomes a fresh V32 object because ConvertItem receives Nothing as its
            ' destination.
            Dim returnList As DataObjectV32.Device.Address.CAbbrCollection = New DataObjectV32.Device.Address.CAbbrCollection()
            For Each source As DataObjectV53.Device.Address.CAbbr In sourceList
                ' A rejected entry leaves no gap. The output list is simply shorter, so output
                ' indices may not line up with source indices.
                If IsEnableSendMode(source) Then
                    returnList.Add(ConvertItem(source, Nothing))
                End If
            Next
            Return returnList
        End Function
        ''' <summary>
        ''' Overwrites existing V32 entries instead of appending. It first finds the dest slots from
        ''' intStartIndex onward flagged Appended or Modified, then fills those slots in order with
        ''' converted source entries that are edited and sendable. The return value is the number of
        ''' slots actually written.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection, ByRef destList As DataObjectV32.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim intTemp As Integer()
            Dim intTempIndex As Integer = 0
            Dim intDestCounter As Integer = 0
            ' --- まずはコピー先で編集分のインデックスを取得する ---
            If intStartIndex < destList.Count Then
                ' Example: destList has 5 items, intStartIndex is 2, and items 2, 3 and 4 are
                ' flagged Appended, unedited and Modified. Then intTemp becomes {2, 4} and
                ' intTempIndex ends at 2.
                For i As Integer = intStartIndex To destList.Count - 1
                    Select Case destList(i).EditFlag
                        Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended, _
                            DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' The index array grows by one element for each matching slot. Its
                            ' length always equals intTempIndex.
                            ReDim Preserve intTemp(intTempIndex)
                            intTemp(intTempIndex) = i
                            intTempIndex = intTempIndex + 1
                    End Select
                Next
                ' --- 見つかった場所に変換データを入れる ---
                If intTempIndex > 0 Then
                    ' Source entries are consumed in collection order, and each qualifying one
                    ' claims the next free slot.
                    For Each source As DataObjectV53.Device.Address.CAbbr In sourceList
                        ' Registered source entries also qualify, although only Appended or
                        ' Modified dest slots can receive them.
                        Select Case source.EditFlag
                            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' 変換可能な送信モードの場合追加
                                If IsEnableSendMode(source) Then
                                    With destList
                                        ' Once every slot is filled, the remaining source entries
                                        ' are ignored. With the two slots above and three
                                        ' qualifying sources, the third source exits here and 2 is
                                        ' returned.
                                        If intDestCounter >= intTempIndex Then Exit For
                                        ' The existing V32 object at the slot is passed as dest,
                                        ' so ConvertItem fills it in place rather than creating a
                                        ' new one.
                                        ConvertItem(source, .Item(intTemp(intDestCounter)))
                                    End With
                                    ' The counter advances only after a slot is written. It
                                    ' therefore serves both as the next slot position and as the
                                    ' method's result.
                                    intDestCounter = intDestCounter + 1
                                End If
                        End Select
                    Next
                End If
            End If
            ' Nothing is written, and 0 is returned, when intStartIndex is not below
            ' destList.Count or when no slot is flagged append or update.
            Return intDestCounter
        End Function


        '-------------------------------------------------------------------------------
        ' <summary>
        '     アドレス帳(アドレス)を変換するメソッド
        ' </summary>
        ' <param name="source">変換元となるアドレス帳(アドレス)</param>
        ' <param name="dest">変換結果を格納するアドレス帳(アドレス)</param>
        ' <remarks></remarks>
        '-------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.Address.CAbbr, ByRef dest As DataObjectV32.Device.Address.CAbbr) As DataObjectV32.Device.Address.CAbbr
            ' --- コピー先がなければ生成する ---
            If dest Is Nothing Then
                ' A new object is created only when the caller passed Nothing, as CreateCollection
                ' does. Callers such as MoveCollection pass an existing object, whose members are
                ' then overwritten.
                dest = New DataObjectV32.Device.Address.CAbbr()
            End If

            ' Each member is copied explicitly, so a V53 member not named here is dropped. Nested
            ' objects on dest (SendConfiguration, FaxConfiguration and their children) must
            ' already exist, because they are written through, not created.
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' 参照ライセンス
                .ReferLicence = New DataObjectV32.Device.Address.Parameter.CReferLicence()
                ' The reference license is rebuilt from scratch. UseReferLicence is forced to
                ' "Level" and ReferGroupNo to "0" whatever the source holds, and only the
                ' permitted level is taken from the source.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' 送信設定
                With .SendConfiguration
                    ' The send configuration is copied member by member into the dest object's
                    ' existing nested objects, one block per send mode. Every mode's settings are
                    ' copied, not just the active one.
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
                    ' アドレス情報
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
                        ' These address and group numbers sit inside AddressInfo and are copied
                        ' separately from the entry's own AbbrNo above.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        ' The S/MIME settings are copied field by field, while SmimeData below is
                        ' assigned whole.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With
                With .FaxConfiguration
                    ' ネットワークファックスモード
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                    ' ファクスモード共通設定
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line

                            ' Line is compared with Equals, so the source Line must not be Nothing
                            ' here. It has already been copied unchanged on the line above.
                            If source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") OrElse _
                               source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4") Then
                                ' For "Line3" or "Line4", the CommLine member of the CommLine
                                ' object is set to "None". The copied Line value itself is left as
                                ' it was.
                                .CommLine = "None"
                            End If
                        End With

                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                        ' 原稿サイズ設定      
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With
                    ' ファクス送信設定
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
                                ' The V53 resolution flags are strings, while V32 holds Booleans.
                                ' Each one goes through ChengeBoolean, so a blank value becomes
                                ' False.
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

                ' The edit state is mapped through the shared helper rather than copied, because
                ' the V53 and V32 EditFlag values are separate enum types.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With
            ' The same object that dest now refers to is also returned, so callers can use either
            ' the ByRef argument or the result.
            Return dest

        End Function
        'TrueかFalse文字を予約の変換をする。
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' VB's = string comparison treats Nothing the same as "", so both come back as False
            ' without reaching CBool.
            If strParam = "" Then
                Return False
            End If
            ' CBool accepts "True" or "False" in any letter case, and numeric text such as "0" or
            ' "1". Any other text throws InvalidCastException.
            Return CBool(strParam)
        End Function
        '-------------------------------------------------------------------------------
        ' <summary>
        '     コレクション(アドレス)を変換するメソッド
        ' </summary>
        ' <param name="sourceList">変換結果を格納するコレクションクラス(アドレス)</param>
        ' <returns>ConvertOption()の変換結果</returns>
        ' <remarks></remarks>
        '-------------------------------------------------------------------------------
        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObjectV32.Device.Address.CAbbrCollection
            ' Unlike CreateCollection, this overload converts every entry with no send-mode
            ' filter, and it uses the reflection-based overload below.
            Dim returnList As DataObjectV32.Device.Address.CAbbrCollection = New DataObjectV32.Device.Address.CAbbrCollection()
            For Each source As DataObjectV53.Device.Address.CAbbr In sourceList
                returnList.Add(Convert(source))
            Next
            Return returnList
        End Function
        '-------------------------------------------------------------------------------
        ' <summary>
        '     オブジェクトを変換するメソッド
        ' </summary>
        ' <param name="source">変換元となるオブジェクト</param>
        ' <param name="dest">変換結果を格納するオブジェクト</param>
        ' <remarks></remarks>
        '-------------------------------------------------------------------------------
        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CAbbr) As DataObjectV32.Device.Address.CAbbr
            ' --- コピー先がなければ生成する ---
            Dim dest As DataObjectV32.Device.Address.CAbbr = New DataObjectV32.Device.Address.CAbbr()
            ' Defaults are applied before the transfer, so any V32 member the reflection copy does
            ' not fill keeps its default value.
            dest.SetDefault(True)

            ' --- リフレクションを使用してコピーする ---
            Dim destAsObj As Object = dest
            ' Transfer receives the destination typed as Object, which is why the object is first
            ' assigned to destAsObj.
            CTransferByReflection.Transfer(source, destAsObj)
            ' EditFlag is set after the transfer, so whatever the reflection copy left in it is
            ' replaced with the mapped value.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class

    ''' <summary>
    ''' Shared-only converter for V53 address groups. It copies fields explicitly rather than by
    ''' reflection.
    ''' </summary>
    Public Class CGroupAbbr

        '-------------------------------------------------------------------------------
        ' <summary>
        '     コレクション(グループ)を変換するメソッド
        ' </summary>
        ' <param name="sourceList">変換元となるコレクションクラス(グループ)</param>
        ' <returns>ConvertOption()の変換結果</returns>
        ' <remarks></remarks>
        '-------------------------------------------------------------------------------
        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CGroupAbbrCollection) As DataObjectV32.Device.Address.CGroupAbbrCollection
            ' The output keeps the source order and count, with one new V32 group per source
            ' group.
            Dim returnList As DataObjectV32.Device.Address.CGroupAbbrCollection = New DataObjectV32.Device.Address.CGroupAbbrCollection()
            For Each source As DataObjectV53.Device.Address.CGroupAbbr In sourceList
                returnList.Add(Convert(source))
            Next
            Return returnList
        End Function
        '-------------------------------------------------------------------------------
        ' <summary>
        '     オブジェクトを変換するメソッド
        ' </summary>
        ' <param name="source">変換元となるオブジェクト</param>
        ' <param name="dest">変換結果を格納するオブジェクト</param>
        ' <remarks></remarks>
        '-------------------------------------------------------------------------------
        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CGroupAbbr) As DataObjectV32.Device.Address.CGroupAbbr
            ' --- コピー先がなければ生成する ---
            Dim dest As DataObjectV32.Device.Address.CGroupAbbr = New DataObjectV32.Device.Address.CGroupAbbr()
            ' Defaults are applied first, so any V32 member not assigned below keeps its default
            ' value.
            dest.SetDefault(True)
            ' グループ名(String)
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            ' グループアドレス帳設定(Collection)
            dest.SendGroup = source.SendGroup
            ' A new list is created and filled value by value, so later changes to dest.AbbrNoList
            ' do not touch source.AbbrNoList.
            dest.AbbrNoList = New DataObjectV32.Device.Address.Parameter.CAbbrNoList()
            For Each value As String In source.AbbrNoList
                dest.AbbrNoList.Add(value)
            Next
            dest.Model = source.Model
            ' Unlike CAbbr.ConvertItem, all three reference-license values are carried over from
            ' the source unchanged.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            ' The edit state goes through the same CCommon mapping used for addresses.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return dest

        End Function

    End Class

    ''' <summary>
    ''' Shared-only converter for V53 program keys. It uses the same defaults-then-reflection
    ''' pattern as CAbbr.Convert.
    ''' </summary>
    Public Class CProgramKey

        '-------------------------------------------------------------------------------
        ' <summary>
        '     コレクション(プログラムキー)を変換するメソッド
        ' </summary>
        ' <param name="sourceList">変換元となるコレクションクラス(プログラムキー)</param>
        ' <returns>ConvertOption()の変換結果</returns>
        ' <remarks></remarks>
        '-------------------------------------------------------------------------------
        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CProgramKeyCollection) As DataObjectV32.Device.Address.CProgramKeyCollection
            Dim returnList As DataObjectV32.Device.Address.CProgramKeyCollection = New DataObjectV32.Device.Address.CProgramKeyCollection()
            For Each source As DataObjectV53.Device.Address.CProgramKey In sourceList
                returnList.Add(Convert(source))
            Next
            Return returnList
        End Function
        '-------------------------------------------------------------------------------
        ' <summary>
        '     オブジェクトを変換するメソッド
        ' </summary>
        ' <param name="source">変換元となるオブジェクト</param>
        ' <param name="dest">変換結果を格納するオブジェクト</param>
        ' <remarks></remarks>
        '-------------------------------------------------------------------------------
        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CProgramKey) As DataObjectV32.Device.Address.CProgramKey
            ' --- コピー先がなければ生成する ---
            Dim dest As DataObjectV32.Device.Address.CProgramKey = New DataObjectV32.Device.Address.CProgramKey()
            ' Defaults come first, so members that the reflection copy does not match keep V32
            ' default values.
            dest.SetDefault(True)
            ' --- リフレクションを使用してコピーする ---
            Dim destAsObj As Object = dest
            ' Reflection copies the members it can match. EditFlag is overwritten on the next line
            ' with the mapped value.
            CTransferByReflection.Transfer(source, destAsObj)
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return dest

        End Function

    End Class
#End Region

End Namespace

Namespace V53toV32.Admin

    ''' <summary>
    ''' Converts the allow and deny IP-range settings of the V53 network admin data into the V32
    ''' form.
    ''' </summary>
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV32.Device.AdminSetting.Network.CIPFiltering) As DataObjectV32.Device.AdminSetting.Network.CIPFiltering
            ' --- コピー先がなければ生成する ---
            Dim intCounter As Integer = 0
            ' When the caller supplies dest, its existing contents are kept and the converted
            ' ranges are added to them.
            If dest Is Nothing Then
                dest = New DataObjectV32.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended in source index order, and the lists are not cleared
                    ' first. Passing a dest that already holds ranges therefore leaves the old
                    ' ranges ahead of the new ones.
                    For intCounter = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(intCounter)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    ' The rejection list follows the same append rule as the admission list.
                    ' intCounter is reused here because each For loop resets it to 0.
                    For intCounter = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(intCounter)))
                    Next
                End With
            End With
            ' The returned object is the same one that dest now refers to.
            Return dest
        End Function
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Each source range becomes a new V32 object holding only Index, StartAddress and
            ' EndAddress, so the two lists share no range objects.
            Dim descAddress As New DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()
            With descAddress
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return descAddress
        End Function
    End Class


End Namespace
