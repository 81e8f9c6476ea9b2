' Converts V31 abbreviated-address entries into their V30 counterparts, either by explicit
' field-by-field mapping in ConvertItem or by the reflection-based Convert. CreateCollection
' builds a new V30 collection from the V31 entries whose send mode passes IsEnableSendMode.
' MoveCollection instead overwrites existing V30 entries flagged Appended or Modified, pairing
' them in order with eligible V31 entries. Both of these paths go through ConvertItem, which fills
' a given V30 object or creates one when passed Nothing. Each conversion maps EditFlag through
' CCommon.GetEditFlag rather than copying it.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common
Imports Obj30Common = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common
Imports Obj = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address
Imports Obj30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Common


Namespace V31toV30.Address
    Public Class CAbbr
        ''' <summary>
        ''' Entries rejected by IsEnableSendMode are left out, so the result can be shorter than
        ''' sourceList and positions need not line up; an empty source gives an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As Obj.CAbbrCollection) As Obj30.CAbbrCollection
            Dim result As New Obj30.CAbbrCollection
            For Each source As Obj.CAbbr In sourceList
                If IsEnableSendMode(source) = True Then
                    result.Add(ConvertItem(source, Nothing))
                End If
            Next
            Return result
        End Function

        'UI->GWに指定範囲のデータを転送するために使用
        Public Shared Function MoveCollection(ByVal sourceList As Obj.CAbbrCollection, ByRef destList As Obj30.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            Dim i As Integer

            ' intIndex collects, in ascending order, the destList positions that may be
            ' overwritten; it stays Nothing until the first match, which is why it is only read
            ' when destIndex > 0.
            Dim intIndex As Integer() = Nothing
            Dim destIndex As Integer = 0

            Dim ret As Integer = 0

            ' Nothing happens unless intStartIndex is at most the last index of destList. Otherwise
            ' 0 is returned and destList stays unchanged.
            If intStartIndex <= destList.Count - 1 Then
                For i = intStartIndex To destList.Count - 1
                    ' Only destination entries flagged Appended or Modified become targets; any
                    ' other flag skips the position.
                    Select Case destList(i).EditFlag()
                        Case Obj30Common.CEnumDefine.EEditFlag.Appended, Obj30Common.CEnumDefine.EEditFlag.Modified
                        Case Else
                            Continue For
                    End Select

                    ' Grows the array by one slot per hit, so after the loop destIndex equals its
                    ' length.
                    ReDim Preserve intIndex(destIndex)

                    intIndex(destIndex) = i
                    destIndex += 1
                Next

                If destIndex > 0 Then
                    ' Source entries are paired with target slots strictly in order: the first
                    ' eligible source overwrites destList(intIndex(0)), the next
                    ' destList(intIndex(1)), and so on. For example, with five dest entries,
                    ' intStartIndex 2 and flags Appended, Registered, Modified at positions 2 to
                    ' 4, intIndex is {2, 4}; the first two eligible sources fill positions 2 and
                    ' 4, the loop exits and 2 is returned.
                    For Each source As Obj.CAbbr In sourceList
                        Select Case source.EditFlag()
                            ' On the source side Registered also qualifies, although it does not
                            ' on the destination side.
                            Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Registered
                                If IsEnableSendMode(source) Then
                                    ' Stops once every target slot is used, so surplus sources are
                                    ' ignored; if sources run out first, the remaining slots keep
                                    ' their old content.
                                    If ret >= destIndex Then Exit For
                                    ConvertItem(source, destList(intIndex(ret)))
                                    ret += 1
                                End If
                        End Select
                    Next
                End If
            End If
            ' ret is the number of destination entries overwritten, from 0 up to the number of
            ' target slots.
            Return ret
        End Function

        '未登録でない場合のdata復帰時に使用(変換で消えるデータがある場合に区別する)
        Private Shared Function IsEnableSendMode(ByVal source As Obj.CAbbr) As Boolean
            ' DtcpIP, PrivateScan and iFax entries return False and are therefore left out by
            ' CreateCollection and MoveCollection; every other send mode returns True.
            Select Case source.WhatIsMySendMode
                Case CEnumDefine.SendModeType.DtcpIP, CEnumDefine.SendModeType.PrivateScan, CEnumDefine.SendModeType.iFax
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        '指定した設定で上書き又は新設
        Public Shared Function ConvertItem(ByVal source As Obj.CAbbr, ByRef dest As Obj30.CAbbr) As Obj30.CAbbr

            '誰かを処理を呼ばないときのため対応
            If dest Is Nothing Then dest = New Obj30.CAbbr

            ' When dest was Nothing, a fresh instance was just created and, being ByRef, it is
            ' also handed back through the caller's variable; otherwise the caller's object is
            ' overwritten in place and returned. Nested parts such as SendConfiguration and
            ' FaxConfiguration are written through rather than replaced, so they must already
            ' exist on dest.
            With dest


                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse

                .EnableCommunicationSetting = source.EnableCommunicationSetting


                ' ReferLicence is the only nested part rebuilt from scratch: UseReferLicence is
                ' fixed to "Level" and ReferGroupNo to "0" whatever the source holds, and only
                ' ReferPossibleLevel comes from source.
                .ReferLicence = New Obj30.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level" '2008/8/6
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

                    With .EmailInfo


                        '2014/05/19 タスク #3344 対応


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

                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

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
                                ' The V31 resolution flags are strings; ChengeBoolean turns each
                                ' into the Boolean V30 expects, with an empty string giving False.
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

                ' EditFlag is translated between the two versions' enums by CCommon.GetEditFlag
                ' rather than copied.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            End With
            Return dest
        End Function
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' An empty string maps to False. Other text goes through CBool, so "True", "False" and
            ' numbers convert (for example "1" gives True and "0" gives False), while any other
            ' text raises InvalidCastException.
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

        '初期化と変換結果指定
        Public Shared Function Convert(ByVal sourceList As Obj.CAbbrCollection) As Obj30.CAbbrCollection

            Dim result As New Obj30.CAbbrCollection

            ' Unlike CreateCollection, this converts every entry with no send-mode filtering, so
            ' the result has the same count and order as sourceList.
            For Each source As Obj.CAbbr In sourceList

                result.Add(Convert(source))

            Next

            Return result

        End Function
        Public Shared Function Convert(ByVal source As Obj.CAbbr) As Obj30.CAbbr

            Dim dest As New Obj30.CAbbr
            ' Defaults are set first so that members the transfer leaves untouched keep their V30
            ' default values.
            dest.SetDefault(True)

            ' dest is handed to CTransferByReflection.Transfer through an Object variable; both
            ' names refer to the instance that is returned below.
            Dim oDest As Object = dest

            CTransferByReflection.Transfer(source, oDest)

            ' Set after the transfer so that the mapped EditFlag is the value that remains,
            ' whatever the transfer wrote there.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class
End Namespace
