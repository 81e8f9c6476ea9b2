' Converts V4.2.1 address-book records into their V5.3 counterparts: CAbbr entries, CGroupAbbr
' entries and CProgramKey entries. CAbbr offers three paths. CreateCollection builds a fresh list
' from only the entries whose send mode is accepted. MoveCollection writes converted entries into
' existing destination slots flagged Modified. Convert copies every entry by reflection.
' ConvertItem does the field-by-field copy that the first two paths share. CGroupAbbr copies its
' fields by hand, while CProgramKey uses the reflection path. Every path translates the edit flag
' through CCommon.GetEditFlag instead of taking it from the source.
Option Strict On
Option Explicit On
Option Infer Off
Imports System.Text

Namespace V421toV53.Address

    Public Class CAbbr

#Region "Public Method"

        ''' <summary>
        ''' Builds a new V5.3 list in source order and skips each entry that IsEnableSendMode
        ''' rejects. ConvertItem gets Nothing, so every kept entry becomes a newly created object.
        ''' An empty source gives an empty list, and the result can be shorter than the source.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV421.Device.Address.CAbbrCollection) As DataObjectV53.Device.Address.CAbbrCollection

            Dim ret As New DataObjectV53.Device.Address.CAbbrCollection
            For Each item As DataObjectV421.Device.Address.CAbbr In sourceList

                If IsEnableSendMode(item) Then
                    ret.Add(CAbbr.ConvertItem(item, Nothing))
                Else
                    Continue For
                End If

            Next item
            Return ret
        End Function

            ''' <summary>
            ''' データに変換処理
            ''' </summary>
            ''' <param name="sourceList">データ</param>
            ''' <param name="destList"></param>
            ''' <param name="intStartIndex"></param>
            ''' <returns>返還後データ</returns>
            ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV421.Device.Address.CAbbrCollection, _
                                              ByRef destList As DataObjectV53.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            '宛先帳票の移行位置を取得
            Dim arrIndex() As Integer = Nothing
            ' MoveCollection works in two passes. First it records, in ascending order, the index
            ' of every destination slot from intStartIndex onward whose EditFlag is Modified. Then
            ' it walks the source and overwrites those slots one by one with qualifying entries.
            ' indexCount is the number of slots found; descCount is the number filled, which is
            ' also the return value.
            Dim indexCount As Integer = 0                   '有効宛先帳票数
            Dim descCount As Integer = 0                    '移行データ用カウンタ
            ' dest refers to the same list object as destList, so the entries changed through it
            ' are the caller's own. The list itself is never added to or shrunk.
            Dim dest As DataObjectV53.Device.Address.CAbbrCollection = destList
            ' Nothing is written and 0 is returned unless intStartIndex is below dest.Count. A
            ' start beyond the last slot leaves destList as it was.
            If (intStartIndex < dest.Count) Then
                ' Example: dest has 5 entries and intStartIndex is 2. Entries 2, 3 and 4 are
                ' Modified, Registered and Modified, so arrIndex becomes {2, 4} and indexCount
                ' becomes 2.
                For i As Integer = intStartIndex To dest.Count - 1
                    Select Case dest(i).EditFlag
                        Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' ReDim Preserve grows the array by one element per match and keeps
                            ' the earlier indexes. arrIndex stays Nothing when no slot matches,
                            ' and the indexCount check below keeps it from being read in that
                            ' case.
                            ReDim Preserve arrIndex(indexCount)
                            arrIndex(indexCount) = i
                            indexCount += 1
                        Case Else
                            Continue For
                    End Select
                Next i
                If indexCount > 0 Then          '移行可能データが存在する場合
                    For Each abbr As DataObjectV421.Device.Address.CAbbr In sourceList

                        Select Case abbr.EditFlag
                            ' A source entry is written only when it is flagged Modified or
                            ' Deleted and its send mode is accepted. Every other entry is passed
                            ' over without using up a slot.
                            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                    DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                    DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
                                If IsEnableSendMode(abbr) Then
                                    ' Continuing the example with three qualifying source entries:
                                    ' the first fills dest(2) and the second fills dest(4). The
                                    ' third finds descCount = indexCount = 2 and ends the loop, so
                                    ' 2 is returned. With fewer qualifying entries than slots, the
                                    ' remaining slots are left untouched.
                                    If descCount >= indexCount Then Exit For
                                    ' The slot object is not Nothing here, so ConvertItem fills
                                    ' that existing object in place instead of creating a new one.
                                    CAbbr.ConvertItem(abbr, dest(arrIndex(descCount)))
                                    descCount += 1
                                Else
                                    Continue For
                                End If
                            Case Else
                                Continue For
                        End Select
                    Next abbr
                End If
            End If
            Return descCount
        End Function

#End Region

#Region "Privete Method"
        ''' <summary>
        ''' Returns False only for NotRegistered and None. Email, Ftp, Smb, WebDav, Box and any
        ''' value not listed reach True, so an unlisted mode is accepted.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV421.Device.Address.CAbbr) As Boolean
            Dim ret As Boolean = True

            Select Case source.WhatIsMySendMode()
                Case DataObjectV421.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                        DataObjectV421.Device.Common.CEnumDefine.SendModeType.None, _
                        DataObjectV421.Device.Common.CEnumDefine.SendModeType.None, _
                        DataObjectV421.Device.Common.CEnumDefine.SendModeType.None, _
                        DataObjectV421.Device.Common.CEnumDefine.SendModeType.None
                    ret = False
                Case DataObjectV421.Device.Common.CEnumDefine.SendModeType.Email, _
                        DataObjectV421.Device.Common.CEnumDefine.SendModeType.Ftp, _
                        DataObjectV421.Device.Common.CEnumDefine.SendModeType.Smb, _
                        DataObjectV421.Device.Common.CEnumDefine.SendModeType.WebDav, _
                        DataObjectV421.Device.Common.CEnumDefine.SendModeType.Box
                    ret = True
                Case Else
                    ret = True
            End Select

            Return ret
        End Function

        ''' <summary>
        ''' Copies one entry into dest, creating dest first when it is Nothing. Because dest is
        ''' ByRef, a caller's Nothing variable receives the new object, and the same object is also
        ''' returned. Every nested source object is read without a Nothing check, so each must be
        ''' present.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.Address.CAbbr, _
                                           ByRef dest As DataObjectV53.Device.Address.CAbbr) As DataObjectV53.Device.Address.CAbbr
            If (dest Is Nothing) Then
                dest = New DataObjectV53.Device.Address.CAbbr
            End If

            With dest
                .AbbrNo = source.AbbrNo                                                 '[00 - 99]
                .Name = source.Name                                                     'String[len=100]
                .SearchKey = source.SearchKey                                           '文字列[len=14]
                .IsWellUse = source.IsWellUse                                           '判断[organizedname="よく使うリスト"]
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                '参照時ライセンスは非対応
                .ReferLicence = New DataObjectV53.Device.Address.Parameter.CReferLicence
                ' The reference licence is rebuilt rather than taken over. The ReferLicence object
                ' dest held is replaced by a new one, the mode is fixed to "Level" and the group
                ' number to "0", and only ReferPossibleLevel comes from the source.
                .ReferLicence.UseReferLicence = "Level"                         'CReferLicence.UseReferLicence  
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel 'CReferLicence.ReferPossibleLevel 
                .ReferLicence.ReferGroupNo = "0"                                'CReferLicence.ReferGroupNo

                ' SendConfiguration and the groups nested inside it are filled in place on the
                ' objects dest already holds. Only the listed fields are assigned, so any other
                ' V5.3 field in them keeps its prior value.
                With .SendConfiguration

                    .SendGroup = source.SendConfiguration.SendGroup                              '判断[organizedname="省略"]
                    '   「通知設定」「転送設定」はV31以前から対応せず
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification          '判断
                        With .EmailMode

                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo            'CToInfoA
                        End With
                    End With
                    '   「E-mail情報」はV31以前から対応せず
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo               '[0-24]
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo             '[0-24]
                    End With
                    .TargetAddressType = source.SendConfiguration.TargetAddressType            'CEnum
                    With .AddressInfo
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo 'CToInfo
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
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host               '文字列[len=255]・[下位ファイルが示すネットワーク上でのコンピューター名]
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User                               '文字列[len=128]・アクセス時のログオン名
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password                       '文字列[len=64]・アクセス時のパスワード
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder           '文字列[len=254]・[コンピューター内のフォルダ名]
                        End With
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber ' String[len=100]
                        End With '.FaxMode
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With

                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host '文字列[len=255]・[下位ファイルが示すネットワーク上でのコンピューター名]
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo '文字列[len=4]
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
                With .FaxConfiguration

                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model                    '文法チェック用判断[organizedname="対象機種"]
                    With .FaxCommonMode
                        '   「共通設定」はV31以前から対応せず
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo '判断[organizedname="自動"]
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                        ' ECM may stay off only while the V.34 modem is also off. Example: the
                        ' source has IsEcmOFF True and IsV34ModemOFF False, so IsEcmOFF ends as
                        ' False. The check reads dest after both values are set, so it must stay
                        ' after those two assignments.
                        If Not .IsV34ModemOFF AndAlso .IsEcmOFF Then
                            .IsEcmOFF = False
                        End If
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal     '文字列[len=4]
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck

                    End With

                    '   「FAX」はV31以前から対応せず
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend                          '判断[organizedname="優先"]
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend                    '判断[organizedname="優先"]
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend                      '判断[organizedname="優先"]
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode                                  '判断[organizedname="優先"]
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend                                    '判断[organizedname="優先"]
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour          '時
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute      '分
                            End With '.TimeAccessValue
                        End With '.Timer
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With '.FaxSendMode

                    '   「IP-FAX」はV31以前から対応せず
                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                            With .ResolutionCapability
                                ' The V4.2.1 resolution flags are strings and go through
                                ' ChengeBoolean. For example, "True" gives True and an empty
                                ' string gives False.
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
                ' The edit flag is mapped through GetEditFlag, so MoveCollection and later steps
                ' see V5.3 flag values.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V421toV53.Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function

        ''' <summary>
        ''' An empty string, and Nothing (which compares equal to "" in VB), both give False. Any
        ''' other text goes to CBool, which accepts "True", "False" and numeric text (non-zero is
        ''' True) and throws InvalidCastException for anything else.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            If (strParam = "") Then
                Return False
            End If

            Return CBool(strParam)
        End Function

        ''' <summary>
        ''' データに変換処理
        ''' </summary>
        ''' <param name="sourceList">カスタムデータ</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert( _
                        ByVal sourceList As DataObjectV421.Device.Address.CAbbrCollection) _
                     As DataObjectV53.Device.Address.CAbbrCollection

            ' Unlike CreateCollection, this converts every entry with no send-mode filter, so the
            ' result has the same count and order as the source.
            Dim ret As New DataObjectV53.Device.Address.CAbbrCollection
            For Each item As DataObjectV421.Device.Address.CAbbr In sourceList

                ret.Add(Convert(item))

            Next
            Return ret
        End Function


        ''' <summary>
        ''' データに変換処理
        ''' </summary>
        ''' <param name="source">カスタムデータ</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert( _
                        ByVal source As DataObjectV421.Device.Address.CAbbr) _
                     As DataObjectV53.Device.Address.CAbbr

            ' SetDefault(True) runs before the transfer, so the transfer overwrites whatever
            ' defaults it reaches.
            Dim dest As New DataObjectV53.Device.Address.CAbbr
            dest.SetDefault(True)

            ' CTransferByReflection.Transfer fills dest from source. The edit flag is set
            ' afterwards, so the mapped V5.3 value replaces whatever the transfer left in it.
            CTransferByReflection.Transfer(source, CObj(dest))

            '' EditFlag
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V421toV53.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

#End Region


    End Class
End Namespace


Namespace V421toV53.Address

    ''' <summary>
    ''' Converts group entries field by field. Unlike CAbbr.ConvertItem, all of the ReferLicence
    ''' values here come from the source.
    ''' </summary>
    Public Class CGroupAbbr


        ''' <summary>
        ''' データに変換処理
        ''' </summary>
        ''' <param name="sourceList">カスタムデータ</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert( _
                        ByVal sourceList As DataObjectV421.Device.Address.CGroupAbbrCollection) _
                     As DataObjectV53.Device.Address.CGroupAbbrCollection

            Dim ret As New DataObjectV53.Device.Address.CGroupAbbrCollection
            For Each item As DataObjectV421.Device.Address.CGroupAbbr In sourceList

                ret.Add(Convert(item))

            Next
            Return ret
        End Function


        ''' <summary>
        ''' データに変換処理
        ''' </summary>
        ''' <param name="source">カスタムデータ</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert( _
                        ByVal source As DataObjectV421.Device.Address.CGroupAbbr) _
                     As DataObjectV53.Device.Address.CGroupAbbr

            Dim dest As New DataObjectV53.Device.Address.CGroupAbbr
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' AbbrNoList is replaced by a new list holding the source's strings in the same order,
            ' so the V5.3 object does not share the V4.2.1 list object.
            dest.AbbrNoList = New DataObjectV53.Device.Address.Parameter.CAbbrNoList
            For Each item As String In source.AbbrNoList
                dest.AbbrNoList.Add(item)
            Next

            dest.Model = source.Model

            ' These writes go into the ReferLicence that dest already holds after SetDefault; it
            ' is not rebuilt here as it is in CAbbr.ConvertItem.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            '' EditFlag
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V421toV53.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class

End Namespace

Namespace V421toV53.Address

    ''' <summary>
    ''' Program keys follow the same reflection path as CAbbr.Convert: defaults, then the transfer,
    ''' then the mapped edit flag. The V421toV41 converter chains this step with V53toV41.
    ''' </summary>
    Public Class CProgramKey

#Region "Public Method"

        ''' <summary>
        ''' Converts every entry in source order; an empty source gives an empty collection.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV421.Device.Address.CProgramKeyCollection) As DataObjectV53.Device.Address.CProgramKeyCollection

            Dim ret As New DataObjectV53.Device.Address.CProgramKeyCollection

            For Each item As DataObjectV421.Device.Address.CProgramKey In sourceList
                ret.Add(CProgramKey.Convert(item))
            Next

            Return ret

        End Function

        Public Shared Function Convert(ByVal source As DataObjectV421.Device.Address.CProgramKey) _
        As DataObjectV53.Device.Address.CProgramKey

            Dim dest As New DataObjectV53.Device.Address.CProgramKey
            dest.SetDefault(True)

            CTransferByReflection.Transfer(source, CObj(dest))
            '' EditFlag
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V421toV53.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function
#End Region


    End Class
End Namespace
