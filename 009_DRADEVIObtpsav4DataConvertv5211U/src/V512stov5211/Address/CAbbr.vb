' Converts address-book abbreviation entries from the V512s data objects into the V5211 ones.
' CreateCollection builds a new list holding only the entries that IsEnableSendMode accepts, and
' each entry comes from ConvertItem with no target. MoveCollection reuses existing target entries
' instead: starting at a given index, it overwrites appended or modified entries with registered,
' sendable sources. ConvertItem does the field-by-field copy that both of these share and maps the
' edit flag last. Convert is a second path: it starts each object from SetDefault(True), hands it
' to CTransferByReflection.Transfer and applies no send-mode filtering.
Imports System.Linq

Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.Parameter

Namespace V512stov5211.Address
Public Class CAbbr

	''' <summary>
	''' コレクション作成＆変換
	''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV512s.Device.Address.CAbbrCollection) As DataObjectV5211.Device.Address.CAbbrCollection
        ' The result is always a new list and sourceList is not changed, so an empty source gives
        ' an empty list.
        Dim destList As New DataObjectV5211.Device.Address.CAbbrCollection

        For Each source As DataObjectV512s.Device.Address.CAbbr In sourceList
            ' Sources whose send mode is rejected are dropped, so the result can hold fewer
            ' entries than sourceList.
            If (IsEnableSendMode(source)) Then
                ' Passing Nothing as the target makes ConvertItem create a fresh V5211 object for
                ' each kept source.
                destList.Add(ConvertItem(source, Nothing))
            End If
        Next

        Return destList
    End Function

	''' <summary>
	''' Move→データが途中に入った時用（Max台数に達している場合）
	''' </summary>
	''' <param name="intStartIndex">dest配列の開始番号</param>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV512s.Device.Address.CAbbrCollection, ByRef destList As DataObjectV5211.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        Dim i As Integer
        ' Holds the dest indexes that may be overwritten and grows by one with each ReDim
        ' Preserve. It stays Nothing when no slot qualifies, which is why the copy loop below is
        ' guarded by intCount.
        Dim intMove() As Integer = Nothing
        Dim intCount As Integer = 0
        Dim intSendPoint As Integer = 0

        ' Runs only when intStartIndex is at or before the last index. Otherwise nothing is
        ' overwritten and 0 is returned.
        If intStartIndex <= destList.Count - 1 Then
            For i = intStartIndex To destList.Count - 1
                ' Only Appended or Modified slots become candidates; entries with any other flag
                ' are left as they are.
                Select Case destList.Item(i).EditFlag
                    Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                        ReDim Preserve intMove(intCount)
                        intMove(intCount) = i ' 0 Origin
                        intCount += 1
                End Select
            Next

            If intCount > 0 Then
                For Each source As DataObjectV512s.Device.Address.CAbbr In sourceList
                    Select Case source.EditFlag
                        ' Only sources flagged Registered are copied; the repeated values in this
                        ' Case all match that single flag.
                        Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered, _
                         DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered
                            If (IsEnableSendMode(source)) Then
                                ' The existing dest entry is overwritten in place. Once all
                                ' intCount slots are used, the remaining sources are not taken.
                                If intSendPoint >= intCount Then Exit For
                                ' The target here is not Nothing, so ConvertItem writes into the
                                ' existing dest object. Fields that ConvertItem does not set keep
                                ' their previous values.
                                ConvertItem(source, destList.Item(intMove(intSendPoint)))
                                intSendPoint += 1
                            End If
                    End Select
                Next
            End If
        End If

        Return intSendPoint
    End Function

    ''' <summary>
    ''' Filters by send mode: it returns False only for NotRegistered, and every other mode passes.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV512s.Device.Address.CAbbr) As Boolean
        Select Case source.WhatIsMySendMode()
            Case DataObjectV512s.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DataObjectV512s.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DataObjectV512s.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
            Case Else
                Return True
        End Select
    End Function

	''' <summary>
	''' 項目の変換
	''' </summary>
	''' <param name="source">変換元</param>
	''' <param name="dest">格納先</param>
    Public Shared Function ConvertItem(ByVal source As DataObjectV512s.Device.Address.CAbbr, ByRef dest As DataObjectV5211.Device.Address.CAbbr) As DataObjectV5211.Device.Address.CAbbr
        If dest Is Nothing Then
            dest = New DataObjectV5211.Device.Address.CAbbr
        End If

        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            With .SendConfiguration
                .SendGroup = source.SendConfiguration.SendGroup

                ' 5.0上位のための設定
                With .NotificationMode
                    .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With
                End With

                ' 5.2上位のための設定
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

                    ' AddressInfo keeps its own AbbrNo and GroupAbbrNo, which are copied
                    ' separately from the entry-level AbbrNo set above.
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                    '追加項目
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
                    ' Both flags cannot stay on together. If the source has ECM off and V34 modem
                    ' off, the result keeps ECM off and clears V34 modem off to False; any other
                    ' combination is copied unchanged.
                    If .IsV34ModemOFF = True AndAlso .IsEcmOFF = True Then
                        .IsV34ModemOFF = False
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
                            ' The source holds the resolution flags as strings and the target
                            ' holds booleans. ChengeBoolean turns an empty value into False.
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


            ' The edit flag is set last and mapped from the V512s enum to the V5211 enum through
            ' GetEditFlag.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        End With

        Return dest
    End Function


    ''' <summary>
    ''' An empty string, or Nothing (which VB compares equal to ""), returns False. Any other text
    ''' goes to CBool: "True" or "False" text converts directly, numeric text gives True unless it
    ''' is zero (so "1" gives True and "0" gives False), and other text throws InvalidCastException.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        Dim bolReturn As Boolean = False
        If strParam = "" Then
            Return False
        End If
        bolReturn = CBool(strParam)
        Return bolReturn
    End Function

    ''' <summary>
    ''' Unlike CreateCollection, every source is converted, including those with a NotRegistered
    ''' send mode.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As DataObjectV512s.Device.Address.CAbbrCollection) As DataObjectV5211.Device.Address.CAbbrCollection
        Dim destList As New DataObjectV5211.Device.Address.CAbbrCollection

        For Each source As DataObjectV512s.Device.Address.CAbbr In sourceList
            destList.Add(Convert(source))
        Next

        Return destList
    End Function

    Public Shared Function Convert(ByVal source As DataObjectV512s.Device.Address.CAbbr) As DataObjectV5211.Device.Address.CAbbr
        Dim dest As New DataObjectV5211.Device.Address.CAbbr
        ' SetDefault(True) runs before the transfer, so any member the transfer does not fill
        ' keeps its default value.
        dest.SetDefault(True)
        Dim objDest As Object = dest
        CTransferByReflection.Transfer(source, objDest)
        ' The edit flag is assigned after Transfer, so the mapped value is the one kept whatever
        ' Transfer left in that field.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function
End Class

End Namespace
