' Converts V53 address-book abbreviation entries into V521 ones. CreateCollection builds a new
' V521 collection, and MoveCollection overwrites slots already in a V521 collection. Both pass
' each source item through IsEnableSendMode, then through ConvertItem. ConvertItem copies the
' fields one by one and maps the edit flag through CCommon.GetEditFlag. The Convert overloads take
' a second path: they fill a defaulted V521 object by reflection and apply no send-mode filter.
' Every member is Shared, and the class keeps no state between calls.
Imports System

Namespace V53toV521.Address
    Public Class CAbbr
        ''' <summary>
        ''' クラスコレクションの要素をレベル２またはレベル４を解析し設定します
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObjectV521.Device.Address.CAbbrCollection
            ' The result keeps source order. Items rejected by IsEnableSendMode are dropped, so
            ' the result can be shorter than sourceList. Edit flags are not checked here, so
            ' Deleted or NotRegistered items are converted as well.
            Dim aList As New DataObjectV521.Device.Address.CAbbrCollection

            For Each source As DataObjectV53.Device.Address.CAbbr In sourceList
                'V50以降を参照する場合、以下SendModeは除外
                If IsEnableSendMode(source) Then
                    ' Passing Nothing makes ConvertItem allocate a new V521 object, so no target
                    ' item is shared with any other collection.
                    aList.Add(ConvertItem(source, Nothing))
                End If
            Next
            Return aList
        End Function

        ''' <summary>
        ''' データコレクションの要素を移行元と移行先で移行後送信モードが内容が等しいものを上書し、データコレクションの件数を返します
        ''' </summary>
        ''' <param name="intStartIndex"> 開始インデックス </param>
        ''' <param name="sourceList"> 移行元データコレクション </param>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection, _
                                              ByRef destList As DataObjectV521.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' TargetList grows by one element per match through ReDim Preserve. It ends up
            ' holding, in ascending order, the indexes of the destination slots that may be
            ' overwritten.
            Dim TargetList As Integer() = Nothing
            Dim TargetCount As Integer = 0
            Dim TargetIndex As Integer = 0

            ' When intStartIndex is past the last index, no slot is overwritten and 0 is
            ' returned.
            If intStartIndex < destList.Count Then
                ' Only Registered or Modified slots at or after intStartIndex are reusable; all
                ' others keep their content. Example: with five items, start 1 and flags
                ' Registered, Deleted, Modified, Registered at indexes 1 to 4, TargetList becomes
                ' {1,3,4} and TargetCount becomes 3.
                For intIndex As Integer = intStartIndex To destList.Count - 1
                    Select Case destList(intIndex).EditFlag
                        Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve TargetList(TargetCount)
                            TargetList(TargetCount) = intIndex
                            TargetCount += 1
                    End Select
                Next

                ' If no slot is reusable, sourceList is never enumerated and the function returns
                ' 0.
                If TargetCount > 0 Then
                    'データコレクションの各要素を参照
                    For Each source As DataObjectV53.Device.Address.CAbbr In sourceList
                        ' Only Appended, Registered or Modified sources are moved. Others, such as
                        ' Deleted, are skipped without using up a slot.
                        Select Case source.EditFlag
                            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                                'V50以降を参照する場合、以下SendModeは除外
                                If IsEnableSendMode(source) Then
                                    ' Qualifying sources fill the collected slots in order, one
                                    ' each. Once TargetCount slots are filled, the loop
                                    ' stops.
                                    If TargetIndex >= TargetCount Then Exit For
                                    ' The slot already holds an object, so ConvertItem overwrites
                                    ' its fields in place rather than allocating. The slot's
                                    ' EditFlag becomes the mapped flag of the source.
                                    ConvertItem(source, destList.Item(TargetList(TargetIndex)))
                                    TargetIndex += 1
                                End If
                        End Select
                    Next
                End If
            End If
            ' The count equals the number of slots overwritten, which is the smaller of
            ' TargetCount and the number of qualifying sources. In the example above, four
            ' qualifying sources fill indexes 1, 3 and 4, the fourth hits Exit For, and 3 is
            ' returned.
            Return TargetIndex
        End Function

        ''' <summary>
        ''' レベル２またはレベル４か否かを取り得る場合、「False」が返ります
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV53.Device.Address.CAbbr) As Boolean
            ' True keeps the item and False drops it in both collection methods. Case clauses are
            ' tried in order, and the first match wins. A matching clause with no statements
            ' leaves the Select, and control reaches the final Return True.
            Select Case source.WhatIsMySendMode()
                Case DataObjectV53.Device.Common.CEnumDefine.SendModeType.None, _
                     DataObjectV53.Device.Common.CEnumDefine.SendModeType.None, _
                     DataObjectV53.Device.Common.CEnumDefine.SendModeType.None, _
                     DataObjectV53.Device.Common.CEnumDefine.SendModeType.None, _
                     DataObjectV53.Device.Common.CEnumDefine.SendModeType.None
                'レベル２またはレベル４を取り得る場合
                Case DataObjectV53.Device.Common.CEnumDefine.SendModeType.None, _
                     DataObjectV53.Device.Common.CEnumDefine.SendModeType.None, _
                     DataObjectV53.Device.Common.CEnumDefine.SendModeType.None
                    Return False
                'レベル２またはレベル４以外の場合
                Case Else
                    Return True
            End Select
            Return True
        End Function

        ''' <summary>
        ''' クラスを移行するクラスに設定する
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.Address.CAbbr, ByRef dest As DataObjectV521.Device.Address.CAbbr) As DataObjectV521.Device.Address.CAbbr
            ' When dest is Nothing, a new object is created. Because dest is ByRef, the caller's
            ' variable is set to that object as well as receiving it as the return value.
            If dest Is Nothing Then
                dest = New DataObjectV521.Device.Address.CAbbr
            End If
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is replaced with a new object rather than copied. Only
                ' ReferPossibleLevel comes from the source. UseReferLicence is always "Level" and
                ' ReferGroupNo is always "0", whatever the source held.
                .ReferLicence = New DataObjectV521.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"
                ' These nested With blocks write into sub-objects that dest already holds, and
                ' this method creates none of them. So dest must arrive with SendConfiguration,
                ' FaxConfiguration and their nested parts set up, either by the V521 constructor
                ' or by an existing slot.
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
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        ' The SmimeSetting fields are copied one at a time into the object dest
                        ' already has. SmimeData, by contrast, is assigned as a whole value.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With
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
                                ' V53 stores the resolution flags as strings and V521 stores them
                                ' as Booleans, so each one goes through ChengeBoolean. An empty
                                ' string becomes False.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            With .PaperCapability
                                ' The paper and compression flags are Boolean on both sides and
                                ' are assigned directly, with no conversion.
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

                ' The edit flag is mapped rather than assigned, because the two versions use
                ' separate enum types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With

            Return dest
        End Function

        ''' <summary>
        ''' booleanに変換して返す
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' An empty string is treated as False, because CBool would throw on it.
            If strParam = "" Then
                Return False
            End If
            ' CBool accepts "True" or "False" in any letter case, and numeric text where any
            ' non-zero value gives True. It throws InvalidCastException for any other text.
            Return CBool(strParam)
        End Function

        ''' <summary>
        ''' CAbbrCollection クラスを新バージョンに変換するメソッド
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObjectV521.Device.Address.CAbbrCollection
            Dim aList As New DataObjectV521.Device.Address.CAbbrCollection

            For Each source As DataObjectV53.Device.Address.CAbbr In sourceList
                ' Unlike CreateCollection, this applies no send-mode filter. Each source item
                ' yields exactly one target item, in the same order.
                aList.Add(Convert(source))
            Next
            Return aList
        End Function

        ''' <summary>
        ''' CAbbr クラスを新バージョンに変換するメソッド
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CAbbr) As DataObjectV521.Device.Address.CAbbr
            Convert = New DataObjectV521.Device.Address.CAbbr
            '共通プロパティの状態を継承、初期化しておく 
            Convert.SetDefault(True)
            '変更がある場合はリフレクションを用いて変更前、変更後のプロパティ差異を自動抽出する
            CTransferByReflection.Transfer(source, CType(Convert, Object))

            ' EditFlag is set last so that the mapped V521 value replaces whatever the reflection
            ' transfer wrote to it.
            Convert.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        End Function

    End Class
End Namespace
