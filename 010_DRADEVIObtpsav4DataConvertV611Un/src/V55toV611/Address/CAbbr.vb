' Converts V55 address-book entries (CAbbr) into their V611 form by two routes. CreateCollection
' builds a new V611 list, dropping any entry whose send mode IsEnableSendMode rejects.
' MoveCollection instead writes converted data into existing V611 entries flagged Appended or
' Modified, pairing them in order with qualifying source entries. Both routes rely on
' ConvertItem's explicit field-by-field copy. The Convert overloads take another path: they start
' from defaults, copy by reflection and do not filter by send mode. Every route sets the edit flag
' through the shared GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V55toV611.Common.CCommon

Namespace V55toV611.Address

''' <summary>
''' CAbbr（ファクス）のバージョン変換
''' </summary>
''' <remarks></remarks>
Public Class CAbbr
    ''' <summary>
    '''  変換後CAbbrコレクション作成処理
    ''' </summary>
    ''' <param name="sourceList">変換元CAbbrコレクション</param>
    ''' <returns>変換後CAbbrコレクション</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV55.Device.Address.CAbbrCollection) As DataObjectV611.Device.Address.CAbbrCollection
        ' 変数宣言
        Dim destList As New DataObjectV611.Device.Address.CAbbrCollection

        ' Source order is kept, and entries whose send mode is Fax, IFax or NotRegistered are left
        ' out, so destList can be shorter than sourceList.
        For Each source As DataObjectV55.Device.Address.CAbbr In sourceList
            ' 送信モードが商創以降なのか？？
            If True = IsEnableSendMode(source) Then
                ' Passing Nothing makes ConvertItem allocate a fresh V611 entry rather than
                ' overwrite one.
                destList.Add(ConvertItem(source, Nothing))
            End If
        Next

        ' CAbbrオブジェクトのコレクションを返す！！
        Return destList
    End Function

    ''' <summary>
    ''' 変更情報を反映
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="destList"></param>
    ''' <param name="intStartIndex"></param>
    ''' <remarks></remarks>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV55.Device.Address.CAbbrCollection, ByRef destList As DataObjectV611.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        ' 変数宣言
        Dim i As Integer
        Dim data As DataObjectV55.Device.Address.CAbbr
        ' Holds the destList indexes that will be overwritten, in ascending order; it grows by one
        ' slot per hit through ReDim Preserve and stays Nothing when there are none.
        Dim targetList() As Integer = Nothing
        Dim targetCount As Integer = 0

        ' 対象を検索
        Dim index As Integer = 0
        With destList
            ' If intStartIndex is past the last entry (for example 5 with Count 5), nothing is
            ' scanned or converted and the function returns 0.
            If (intStartIndex) <= (.Count - 1) Then
                For i = intStartIndex To (.Count - 1)
                    ' 追加分を変換
                    Select Case .Item(i).EditFlag
                        ' Only Appended and Modified entries fall out of the Select to be
                        ' recorded; every other flag takes the Continue For below and is left
                        ' untouched.
                        Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended
                            Exit Select

                        Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
                            Exit Select

                        Case Else
                            Continue For
                    End Select

                    ' 配列調整
                    ReDim Preserve targetList(targetCount)

                    ' 対象のIndexNo.を保管
                    targetList(targetCount) = i

                    ' カウントアップ
                    targetCount = targetCount + 1
                Next i

                ' Qualifying source entries are paired with the recorded targets in order, and the
                ' number converted is returned. For example, with targets {3, 4} and sources
                ' A(Registered, usable), B(Fax mode), C(Modified, usable), D(Appended, usable), A
                ' fills dest(3), C fills dest(4), D is ignored and 2 is returned.
                If targetCount > 0 Then
                    ' 対象が存在する場合変換
                    For Each data In sourceList
                        Select Case data.EditFlag
                            ' A source entry with any other edit flag is skipped and consumes no
                            ' target slot.
                            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' 送信モードが商創以降なのか？？
                                If True = IsEnableSendMode(data) AndAlso index < targetCount Then
                                    ' The existing V611 object is passed, so ConvertItem fills it
                                    ' in place and keeps its position in destList.
                                    ConvertItem(data, destList.Item(targetList(index)))
                                    index = index + 1
                                End If
                                Exit Select
                        End Select
                    Next data
                End If
            End If
        End With

        ' 返却値
        MoveCollection = index
    End Function

    ''' <summary>
    ''' 送信モードが商創以降のものかをチェックする
    ''' </summary>
    ''' <param name="source">変換元CAbbr</param>
    ''' <returns>TRUE  :キャビネットにコピー可能
    '''         FALSE :キャビネットにコピー不可</returns>
    ''' <remarks></remarks>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV55.Device.Address.CAbbr) As Boolean
        ' Returns False for Fax, IFax and NotRegistered and True for any other send mode; only
        ' entries that pass are converted by CreateCollection and MoveCollection.
        Select Case source.WhatIsMySendMode()
            Case DataObjectV55.Device.Common.CEnumDefine.SendModeType.Fax, DataObjectV55.Device.Common.CEnumDefine.SendModeType.IFax, DataObjectV55.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False

            Case Else
                Return True
        End Select
    End Function

    ''' <summary>
    '''  アドレス項目の変換：変換元と変換後のプロパティ名・インスタンス名が等しい場合のデータコピー
    ''' </summary>
    ''' <param name="source">変換元CAbbr</param>
    ''' <param name="dest">変換後CAbbr</param>
    ''' <returns>変換後CAbbr</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV55.Device.Address.CAbbr, ByRef dest As DataObjectV611.Device.Address.CAbbr) As DataObjectV611.Device.Address.CAbbr
        ' When dest is Nothing a new entry is created; because dest is ByRef, the caller's
        ' variable then refers to it as well.
        If IsNothing(dest) = True Then
            dest = New DataObjectV611.Device.Address.CAbbr()
        End If
        ' Only ReferLicence is newly created below; the nested objects under SendConfiguration and
        ' FaxConfiguration are written into, so they must already exist on dest.
        With dest
            ' アドレス項目：コピー
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting
            ' ReferLicence is always rebuilt with UseReferLicence "Level" and ReferGroupNo "0";
            ' only ReferPossibleLevel comes from the source.
            .ReferLicence = New DataObjectV611.Device.Address.Parameter.CReferLicence()
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            ' 送信設定：コピー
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

                ' 送信先
                With .AddressInfo
                    ' The settings for every destination type below are copied whatever SendMode
                    ' is, so values for inactive types carry over too.
                    .SendMode = source.SendConfiguration.AddressInfo.SendMode

                    ' 送信先種別：Email
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                    End With

                    ' 送信先種別：FTP Server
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

                    ' 送信先種別：SMB
                    With .SmbMode
                        .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                        .User = source.SendConfiguration.AddressInfo.SmbMode.User
                        .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                        .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                    End With

                    ' 送信先種別：BOX
                    With .BoxMode
                        .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                        .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                    End With

                    ' 送信先種別：FAX
                    With .FaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                    End With

                    ' 送信先種別：IFax
                    With .IfaxMode
                        .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                    End With
                    ' 送信先種別：SipFax
                    With .SipFaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                    End With

                    ' 送信先種別：IP Address FAX
                    With .IPAddressFaxMode
                        .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                    End With

                    ' 送信先種別：WebDav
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

                    ' The S/MIME setting is copied field by field into dest's existing object,
                    ' while SmimeData is assigned directly.
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                    ' 送信先種別：Smime
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                End With
            End With

            ' ファクス設定
            With .FaxConfiguration
                ' ネットワークFaxサービス（機種計）
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                ' 全ファクス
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

                ' ファクス送信モード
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

                ' Ifax機能
                With .IfaxMode
                    With .Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                        With .ResolutionCapability
                            ' The V55 resolution flags are strings and the V611 ones are Booleans,
                            ' so each goes through ChengeBoolean.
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
            '追加・編集・削除フラグの変更
            .EditFlag = GetEditFlag(source.EditFlag)
        End With

        ' The same object that dest now refers to is returned, so callers can use either the
        ' return value or the ByRef argument.
        Return dest
    End Function

    ''' <summary>
    ''' An empty string maps to False so that an unset flag does not reach CBool.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            Return False
        End If
        ' CBool accepts "True"/"False" without regard to case and numeric text: "1" gives True,
        ' "0" gives False. Text it cannot parse raises InvalidCastException.
        Return CBool(strParam)
    End Function


    ''' <summary>
    ''' 通常パラメータと特殊パラメータの再設定
    ''' </summary>
    ''' <param name="sourceList">変換元CAbbrコレクション</param>
    ''' <returns>変換後CAbbrコレクション</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function Convert(ByVal sourceList As DataObjectV55.Device.Address.CAbbrCollection) As DataObjectV611.Device.Address.CAbbrCollection
        ' Unlike CreateCollection, every source entry is converted here, including Fax, IFax and
        ' NotRegistered ones, so the output count equals the input count.
        Dim destList As New DataObjectV611.Device.Address.CAbbrCollection

        For Each source As DataObjectV55.Device.Address.CAbbr In sourceList
            destList.Add(Convert(source))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' 通常パラメータと特殊パラメータの再設定
    ''' </summary>
    ''' <param name="source">変換元CAbbr</param>
    ''' <returns>変換後CAbbr</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function Convert(ByVal source As DataObjectV55.Device.Address.CAbbr) As DataObjectV611.Device.Address.CAbbr
        Dim dest As New DataObjectV611.Device.Address.CAbbr

        ' Defaults are applied first, so any V611 property the reflection transfer does not fill
        ' keeps its default value.
        dest.SetDefault(True)

        ' After the reflection copy, EditFlag is set again from GetEditFlag, so the result's flag
        ' never depends on what Transfer wrote.
        CTransferByReflection.Transfer(source, CObj(dest))

        ' 追加・編集・削除フラグの変更
        dest.EditFlag = GetEditFlag(source.EditFlag)

        ' 戻り値
        Return dest
    End Function
End Class
End Namespace
