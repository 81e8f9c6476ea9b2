' Converts stored abbreviated-dial address entries from the V611 data objects into the V612 data
' objects. CreateCollection builds a fresh V612 collection from the source entries whose send mode
' passes IsEnableSendMode. MoveCollection instead writes source entries into slots already in a
' V612 collection that are flagged Registered. Both go through ConvertItem, which copies each
' setting field by field into a new or supplied object. The two Convert overloads take a different
' path: they start from a defaulted V612 object, copy members with CTransferByReflection, and
' apply no send-mode filter.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V611toV612.Common

Namespace V611toV612.Address
    Public Class CAbbr

#Region "コレクションの変換関数"

        ''' <summary>
        ''' Every source entry whose send mode is not NotRegistered gets its own new V612 object,
        ''' because ConvertItem receives Nothing as the destination. Entries keep their source
        ''' order. An empty source list gives an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection _
                                            ) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection

            Dim newCollection As New DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection

            For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(sourceItem) Then
                    newCollection.Add(ConvertItem(sourceItem, Nothing))
                End If
            Next
            Return newCollection

        End Function

        ''' <summary>
        ''' Works in two passes. The first pass stores in intTable the indexes of destList entries,
        ''' from intStartIndex on, whose EditFlag is Registered. The second pass writes source
        ''' entries that are Registered and pass IsEnableSendMode into those slots in order, and the
        ''' count of slots written is returned. Example: destList has 5 entries, start is 2, and
        ''' entries 2 and 4 are Registered, so intTable is {2,4}. With three qualifying source
        ''' entries, the first two overwrite indexes 2 and 4 and the result is 2. destList is
        ''' changed in place; the collection object itself is never replaced.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection _
                                            , ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection _
                                            , ByVal intStartIndex As Integer) As Integer

            Dim i As Integer
            Dim intNo As Integer = 0
            ' intTable starts as Nothing and grows by one element for each matching slot, so its
            ' length always equals intNo.
            Dim intTable As Integer()
            intTable = Nothing
            Dim intCount As Integer = 0
            ' Scanning needs at least one entry from intStartIndex on. With Count 10, a start of
            ' 8 scans indexes 8 and 9, while a start of 9 scans index 9 only.
            If (intStartIndex <= destList.Count - 1) Then
                '直近にDBサーバから読み込んだ最新のデータ数だけ検索する
                For i = intStartIndex To destList.Count - 1
                    Select Case destList(i).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered

                            ' ReDim Preserve keeps the indexes already stored while adding room
                            ' for one more. On the first match it creates the array from Nothing.
                            ReDim Preserve intTable(intNo)
                            intTable(intNo) = i
                            intNo += 1

                    End Select
                Next

                ' When no slot matched, sourceList is not read, no entry is written and 0 is
                ' returned.
                If (intNo > 0) Then
                    '空き容量に読み込をして、データを移し変える 
                    For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr In sourceList
                        Select Case sourceItem.EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered _
                                 , DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered _
                                , DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
                                '0.何もなし S
                                '1.上書き更新(未送信) u
                                '2.新規追加(未送信) W
                                '3.新規で作って更新(未送信) W
                                '4.削除(未送信) d
                                If IsEnableSendMode(sourceItem) AndAlso intCount < intNo Then
                                    ' The slot's existing object is passed, so ConvertItem fills
                                    ' it in place instead of creating a new one. Eligible source
                                    ' entries beyond the free slots are not moved.
                                    ConvertItem(sourceItem, destList(intTable(intCount)))
                                    ' intCount serves both as the position in intTable and as the
                                    ' number of entries moved. The intCount < intNo check above
                                    ' keeps it inside intTable's bounds.
                                    intCount += 1
                                End If
                        End Select
                    Next
                End If
            End If
            ' Returns 0 when intStartIndex is past the last index of destList or when no
            ' Registered slot was found.
            Return (intCount)

        End Function

#End Region

#Region "読込関数"
        ''' <summary>
        ''' Only the NotRegistered send mode excludes an entry. Every other send mode value counts
        ''' as eligible.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode
                Case DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.SendModeType.NotRegistered _
                     , DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.SendModeType.NotRegistered _
                     , DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' When dest is Nothing, a new V612 object is created and returned. Otherwise the object
        ''' passed in is overwritten and returned, so the return value and dest are the same
        ''' instance. Apart from ReferLicence, no nested settings object is created here, so
        ''' SendConfiguration, FaxConfiguration and their sub-objects must already exist on dest.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr, _
                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr _
                                ) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr

            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr
            End If

            ' Every value is copied one field at a time. EditFlag, set at the end, goes through
            ' CCommon.GetEditFlag because the source and destination flags are enums from
            ' different version namespaces.
            With dest
                '短縮番号
                .AbbrNo = source.AbbrNo
                '名前
                .Name = source.Name
                '検索キー
                .SearchKey = source.SearchKey
                'よく使う
                .IsWellUse = source.IsWellUse
                '通信設定使用フラグ
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                '参照権限
                .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.Parameter.CReferLicence
                ' ReferLicence is rebuilt on every call, so any earlier values on dest are
                ' dropped. Only ReferPossibleLevel comes from the source, while the use mode is
                ' fixed to "Level" and the group number to "0".
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' Besides the fields copied below, any other members already present in these
                ' nested settings on dest keep their current values.
                With .SendConfiguration
                    '送信可能区分
                    .SendGroup = source.SendConfiguration.SendGroup
                    '通知設定
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        .EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With
                    'Email件名、本文
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    '送信先
                    .TargetAddressType = source.SendConfiguration.TargetAddressType
                    With .AddressInfo
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        '宛先種別 - E-mail
                        .EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        '宛先種別 - FTPサーバー
                        With .FtpServerMode
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                            ' Passwords are copied as they are, with no conversion.
                            .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                            .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                            .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                            .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                            .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                        End With

                        '宛先種別 - SMB
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With

                        '宛先種別 - Box
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        '宛先種別 - FaxMode
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With

                        '宛先種別 - IfaxMode
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With

                        '宛先種別 - SipFaxMode
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        '宛先種別 - IPAddressFaxMode
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        '宛先種別 - WebDav(WebDavMode)
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With

                        ' These address-level numbers are separate from the entry's own AbbrNo set
                        ' near the top.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With
                'FAX設定
                With .FaxConfiguration
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    '基本設定
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        'InfoLine機能
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With

                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas

                        'ECM禁止
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF

                        'V.34 Modem禁止
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        '内線設定
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With

                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With

                    'fax通信モード
                    With .FaxSendMode
                        'クイック送信
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend

                        'パスワード送信
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend

                        'ポーリング送信
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend

                        'F-Code
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode

                        'F-Code ID送信
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                        'タイマー
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable

                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With

                        End With
                        'SUB
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        'パスワード
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With

                    'IFaxモード
                    With .IfaxMode
                        ' The source resolution flags are strings, so ChengeBoolean turns each one
                        ' into the Boolean the V612 object holds. Capability, paper and
                        ' compression flags are copied directly.
                        With .Capability
                            '機能制限
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                            '解像度制限
                            With .ResolutionCapability
                                '解像度制限
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With

                            '用紙サイズ制限
                            With .PaperCapability
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With

                            With .Compression
                                '圧縮方式制限
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                        End With
                    End With

                End With
                '編集フラグ
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function
        ''' <summary>
        ''' An empty string gives False. In VB, Nothing also compares equal to "" here, so it gives
        ''' False as well. Any other text goes through CBool: "True" or "1" gives True, "False" or
        ''' "0" gives False, and text CBool cannot read raises InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return (False)
            Else
                Return CBool(strParam)
            End If
        End Function
#End Region

#Region "コレクション間変換"
        ''' <summary>
        ''' Unlike CreateCollection, every source entry is converted, whatever its send mode. Each
        ''' entry goes through the single-item Convert below.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection

            For Each source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr In sourceList
                destList.Add(Convert(source))
            Next

            Return (destList)
        End Function

        ''' <summary>
        ''' SetDefault runs first so that members the reflection transfer does not fill keep their
        ''' default values. EditFlag is assigned after the transfer, so the mapped value replaces
        ''' whatever the transfer left in it.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr

            dest.SetDefault(True)

            ' The transfer is handed an Object-typed variable that refers to the same instance as
            ' dest, and it is dest that is returned.
            Dim objDest As Object = dest
            CTransferByReflection.Transfer(source, objDest)

            'Enum変換
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return (dest)
        End Function
#End Region

    End Class
End Namespace
