' Converts v5.5 address-book abbreviation entries into v4.01 objects, either building a new
' collection or writing changed entries into existing rows of a v4.01 collection. CreateCollection
' and MoveCollection both pass each entry through IsEnableSendMode and hand each entry that passes
' to ConvertItem. ConvertItem copies fields one by one and sets several referral-licence values to
' fixed ones. MoveCollection needs the destination rows to already carry edit flags, because it
' picks target rows by flag and fills them in order. The Convert overloads work differently: they
' apply no send-mode filter, set defaults first, then run a reflection-based transfer and map the
' edit flag last.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common

Namespace V55toV401.Address
    ''' <summary>
    ''' Holds only Shared functions and no fields, so callers use it without an instance and calls
    ''' do not affect one another.
    ''' </summary>
    Public Class CAbbr

#Region "メソッド・関数"

        ''' <summary>
        ''' 省略トークンのコレクション生成して返す
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV55.Device.Address.CAbbrCollection) As DataObjectV401.Device.Address.CAbbrCollection
            ' The collection starts empty, so an empty source gives an empty result. Entries
            ' rejected by IsEnableSendMode are left out, so the result can be shorter than the
            ' source and its positions need not match source positions.
            Dim returnValue = New DataObjectV401.Device.Address.CAbbrCollection()

            Dim source As DataObjectV55.Device.Address.CAbbr

            For Each source In sourceList

                ' Passing Nothing as dest makes ConvertItem allocate a new v4.01 entry on each
                ' call, so no two added items share an object.
                If (IsEnableSendMode(source)) Then

                    ' コレクションに追加
                    returnValue.Add(ConvertItem(source, Nothing))

                End If

            Next

            Return returnValue

        End Function

        ''' <summary>
        ''' 変換元コレクション 変更分を返り値 変更開始アドレスを指定 
        ''' 送信元の変更分 #5089#8936
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV55.Device.Address.CAbbrCollection _
                                                  , ByRef destList As DataObjectV401.Device.Address.CAbbrCollection _
                                                  , ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            Dim count As Integer
            ' rowMap lists, in order, the destination row indexes flagged Appended or Modified. It
            ' stays Nothing until the first match and grows by one slot per match through ReDim
            ' Preserve.
            Dim rowMap As Integer() = Nothing

            ' count is the number of entries in rowMap. intConvertCount is both the next rowMap
            ' slot to fill and the value returned.
            count = 0
            Dim intConvertCount As Integer = 0

            Dim sourceItem As DataObjectV55.Device.Address.CAbbr

            With destList
                ' When intStartIndex is at or past the end of destList, nothing is scanned or
                ' converted and 0 is returned.
                If intStartIndex < .Count Then
                    ' Example: with five destination rows and intStartIndex 2, where row 2 is
                    ' Appended, row 3 Registered and row 4 Modified, rowMap becomes {2, 4} and
                    ' count is 2. Rows before index 2 are never considered.
                    For i = intStartIndex To .Count - 1
                        ' 追加、変更があったとき
                        ' 削除は+1される
                        Select Case .Item(i).EditFlag
                            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve rowMap(count)
                                rowMap(count) = i
                                count += 1
                        End Select
                    Next

                    ' With no flagged destination row there is nowhere to write, so the source
                    ' list is not read at all.
                    If count > 0 Then
                        ' コレクションの変更分のみをコピー
                        For Each sourceItem In sourceList
                            ' A source entry qualifies when it is Appended, Registered or
                            ' Modified, which is a wider set than the destination test. Qualifying
                            ' sources are matched to rowMap purely by order of appearance, not by
                            ' AbbrNo or any other key.
                            Select Case sourceItem.EditFlag
                                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' The intConvertCount < count guard stops writing once every
                                    ' flagged row has been filled, and any further qualifying
                                    ' sources are ignored. Continuing the example, the first two
                                    ' enabled qualifying sources overwrite rows 2 and 4 and the
                                    ' call returns 2. A single such source would fill only row 2
                                    ' and return 1.
                                    If (IsEnableSendMode(sourceItem)) AndAlso intConvertCount < count Then
                                        ' The row passed here is not Nothing, so ConvertItem
                                        ' overwrites the fields of the existing row object instead
                                        ' of allocating a new one, including resetting its
                                        ' EditFlag from the source's flag.
                                        ConvertItem(sourceItem, destList(rowMap(intConvertCount)))
                                        intConvertCount = intConvertCount + 1
                                    End If
                            End Select
                        Next
                    End If

                End If

            End With

            ' The result is the number of rows written. It is at most count and can be smaller
            ' when fewer sources qualify.
            Return intConvertCount
        End Function

        ''' <summary>
        ''' 手修正(v4.1) Delegation等を着信できないので対象から外す
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV55.Device.Address.CAbbr) As Boolean
            ' Entries are enabled unless WhatIsMySendMode reports NotRegistered; every other
            ' send-mode value passes.
            Dim enableFlag As Boolean = True

            Select Case source.WhatIsMySendMode()
                Case DataObjectV55.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV55.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV55.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    enableFlag = False
            End Select

            Return enableFlag
        End Function

        ''' <summary>
        ''' 渡された項目を変換します。
        ''' </summary>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.Address.CAbbr, _
                                           ByRef dest As DataObjectV401.Device.Address.CAbbr) As DataObjectV401.Device.Address.CAbbr
            ' When dest is Nothing a new object is allocated, and because dest is ByRef a caller
            ' that passed a variable receives it too. Otherwise the given object is modified in
            ' place and also returned.
            If dest Is Nothing Then
                dest = New DataObjectV401.Device.Address.CAbbr()
            End If
            With dest
                ' Copying is field by field, so any v4.01 member not assigned below keeps the
                ' value the object already had. That is the constructor's value for a new object,
                ' or the old row value when MoveCollection passes an existing row.
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' 手修正(v4.1)
                .ReferLicence = New DataObjectV401.Device.Address.Parameter.CReferLicence()
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' SendConfiguration
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup
                    ' NotificationMode
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        ' EmailMode
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With

                    ' EmailInfo
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    ' 手修正(v5.5)
                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    ' AddressInfo
                    With .AddressInfo
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        ' EmailMode
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With
                        ' FtpServerMode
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
                        ' SmbMode
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With
                        ' BoxMode
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With
                        ' FaxMode
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With
                        ' IfaxMode
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With
                        ' SipFaxMode
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With
                        ' IPAddressFaxMode
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With
                        ' WebDavMode
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With
                        ' 手修正 : 以下をv4.1に追記(v5.5)
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo ' 手修正(v5.5)
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo ' 手修正(v5.5)
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo ' 手修正(v5,5)
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType ' 手修正(v5,5)
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize ' 手修正(v5,5)
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData ' 手修正(v5,5)
                        ' 手修正 : 以上をv4.1に追記
                        ' 追加(2010-06-22)
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With

                End With

                ' FaxConfiguration
                With .FaxConfiguration
                    ' NetworkFaxMode
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                    ' FaxCommonMode
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        ' コミュニケーションライン
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                            If source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") OrElse source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4") Then
                                .CommLine = "None"
                            End If
                        End With
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                        ' 内線/外線発信
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With
                    ' FaxSendMode
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                        ' Timer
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
                    ' IfaxModeのValue
                    With .IfaxMode
                        '手修正
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            With .ResolutionCapability
                                ' The v5.5 resolution flags are strings, so ChengeBoolean turns
                                ' each one into a Boolean, with an empty value giving False.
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

                ' The edit flag is set last and mapped through CCommon.GetEditFlag because the
                ' v5.5 and v4.01 EEditFlag enums are separate types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With

            Return dest
        End Function

        ''' <summary>
        ''' 手修正(Falseを返していたため)
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In VB the = comparison treats Nothing as equal to an empty string, so both give
            ' False. CBool then accepts True or False in any letter case as well as numeric
            ' strings, where nonzero means True. Any other text raises InvalidCastException.
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If

        End Function

        ''' <summary>
        ''' アドレス帳(旧コラボノード アドレス設定用)
        ''' </summary>
        ''' <param name="sourceList">v5.5の変換元省略コレクション</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV55.Device.Address.CAbbrCollection) As DataObjectV401.Device.Address.CAbbrCollection
            ' Unlike CreateCollection, every source entry is converted, including those whose send
            ' mode is NotRegistered. Each one goes through the reflection-based overload below, so
            ' result positions match source positions one to one.
            Dim returnValue = New DataObjectV401.Device.Address.CAbbrCollection()

            Dim abbr As DataObjectV55.Device.Address.CAbbr

            For Each abbr In sourceList

                returnValue.Add(Convert(abbr))

            Next

            Return returnValue
        End Function

        ''' <summary>
        ''' アドレス帳(旧コラボノード アドレス設定省略単位用)
        ''' </summary>
        ''' <param name="source">v5.5の変換元省略</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV55.Device.Address.CAbbr) As DataObjectV401.Device.Address.CAbbr

            Dim dest = New DataObjectV401.Device.Address.CAbbr()
            ' SetDefault(True) runs before the reflection transfer, so the object is initialised
            ' before any source values are written onto it.
            dest.SetDefault(True)

            CTransferByReflection.Transfer(source, CObj(dest))

            ' EditFlag is assigned after Transfer, so the mapped flag is the final value whatever
            ' the transfer wrote there.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function


#End Region

    End Class
End Namespace
