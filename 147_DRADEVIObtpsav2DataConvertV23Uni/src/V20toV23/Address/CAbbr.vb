' Converts abbreviated address entries from the V2.0 data model into the V2.3 model, member by
' member. CreateCollection builds a new V2.3 collection from each V2.0 entry whose send mode
' passes IsEnableSendMode. MoveCollection instead writes qualifying edited V2.0 entries over
' existing edited or appended slots of a V2.3 collection. Both paths use ConvertItem for the
' per-entry copy, which either fills a newly created V2.3 entry or overwrites the one it is given.
' IsEnableSendMode is the one filter that keeps three specific send modes out of both results.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address
Imports DataV20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DataV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V20toV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports V20toV23Common = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Common

Namespace V20toV23.Address

    ''' <summary>
    ''' This class converts abbreviated address entries
    ''' from V2.0 to V2.3.
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CAbbr
        ''' <summary>
        ''' Initial instance
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Create CAbbrCollection from input objV20AbbrCollection
        ''' </summary>
        ''' <param name="objV20AbbrCollection">input objV20AbbrCollection</param>
        ''' <returns>CAbbrCollection</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal objV20AbbrCollection As DataV20.Address.CAbbrCollection) As DataV23.Address.CAbbrCollection
            ' The result is always a new collection, and the input collection is only read.
            ' Entries are added in the input's enumeration order, so an input of 6 entries, 2 of
            ' them with excluded send modes, yields 4 entries in the same relative order.
            Dim objAbbrCollection As DataV23.Address.CAbbrCollection = New DataV23.Address.CAbbrCollection()
            Dim objAbbr As DataV20.Address.CAbbr

            For Each objAbbr In objV20AbbrCollection
                If IsEnableSendMode(objAbbr) Then
                    ' ConvertItem is called without a target here, so each added entry is a newly
                    ' created V2.3 object whose edit flag comes from the V2.0 entry through
                    ' GetEditFlag.
                    objAbbrCollection.Add(ConvertItem(objAbbr))
                End If
            Next

            Return objAbbrCollection
        End Function

        ''' <summary>
        ''' Move data from objV20AbbrCollection to V23AbbrCollection from intStartIndex
        ''' </summary>
        ''' <param name="objV20AbbrCollection">input objV20AbbrCollection object</param>
        ''' <param name="objV23AbbrCollection">input objV23AbbrCollection object</param>
        ''' <param name="intStartIndex">input index</param>
        ''' <returns>number of moved items</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal objV20AbbrCollection As DataV20.Address.CAbbrCollection, ByRef objV23AbbrCollection As DataV23.Address.CAbbrCollection, ByVal intStartIndex As Integer) _
                             As Integer
            ' Works in two passes. First it records the indexes of V2.3 slots, from intStartIndex
            ' onward, whose edit flag is Modified or Appended. Then it walks the V2.0 collection
            ' and converts each Modified or Appended entry with an allowed send mode into the next
            ' recorded slot. The return value counts the slots actually overwritten, not the index
            ' of any slot.
            Dim intIndex As Integer
            ' arrIndex grows by one element per recorded slot through ReDim Preserve and stays
            ' Nothing when no slot qualifies. The intCount test below keeps it from being read in
            ' that case.
            Dim arrIndex() As Integer = Nothing
            Dim intCount As Integer = 0
            Dim intTmp As Integer = 0
            Dim intNextIndex As Integer
            Dim objAbbr As DataV20.Address.CAbbr


            With objV23AbbrCollection
                ' Nothing is written and 0 is returned when intStartIndex is beyond the last
                ' index. With Count = 5, only start indexes 0 to 4 get past this test.
                If intStartIndex <= .Count - 1 Then

                    ' Example: with Count = 5, intStartIndex = 2, and flags at 2, 3 and 4 of
                    ' Modified, something other than Modified or Appended, and Appended, arrIndex
                    ' becomes {2, 4} and intCount becomes 2.
                    For intIndex = intStartIndex To .Count - 1
                        Select Case .Item(intIndex).EditFlag
                            Case DataV23.Common.CEnumDefine.EEditFlag.Modified, DataV23.Common.CEnumDefine.EEditFlag.Appended
                                ReDim Preserve arrIndex(intCount)
                                arrIndex(intCount) = intIndex
                                intCount = intCount + 1
                        End Select
                    Next intIndex

                    If intCount > 0 Then
                        For Each objAbbr In objV20AbbrCollection
                            Select Case objAbbr.EditFlag
                                Case DataV20.Common.CEnumDefine.EEditFlag.Modified, DataV20.Common.CEnumDefine.EEditFlag.Appended
                                    ' The intTmp < intCount test stops writing once every recorded
                                    ' slot has been used. The loop still runs to the end of the
                                    ' V2.0 collection but changes nothing more.
                                    If IsEnableSendMode(objAbbr) AndAlso intTmp < intCount Then
                                        ' Pairing is by position: the n-th qualifying V2.0 entry
                                        ' overwrites the n-th recorded slot. If more V2.0 entries
                                        ' qualify than slots were recorded, the extra entries are
                                        ' not written.
                                        ConvertItem(objAbbr, .Item(arrIndex(intTmp)))
                                        intTmp = intTmp + 1
                                    End If
                            End Select
                        Next
                    End If
                End If

            End With

            ' Continuing the example: with three qualifying V2.0 entries only two slots exist, so
            ' 2 is returned. With one qualifying entry, 1 is returned and slot 4 keeps its earlier
            ' contents.
            intNextIndex = intTmp

            Return intNextIndex
        End Function

        ''' <summary>
        ''' This method is used to know whether the send mode is supported by V23.
        ''' </summary>
        ''' <param name="objV20Abbr">CAbbr</param>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal objV20Abbr As DataV20.Address.CAbbr) As Boolean
            Dim blnIsEnableSendMode As Boolean

            ' Returns False only for GROUPHDD, MAIL_HDD_FAX_GROUP and FAX_HDD_GROUP. Every other
            ' value returned by WhatIsMySendMode, including values not listed here, gives True, so
            ' the entry is converted by both collection methods.
            Select Case objV20Abbr.WhatIsMySendMode()
                Case DataV20.Common.CEnumDefine.SendModeType.GROUPHDD, DataV20.Common.CEnumDefine.SendModeType.MAIL_HDD_FAX_GROUP, DataV20.Common.CEnumDefine.SendModeType.FAX_HDD_GROUP
                    blnIsEnableSendMode = False

                Case Else
                    blnIsEnableSendMode = True
            End Select

            Return blnIsEnableSendMode
        End Function

        ''' <summary>
        ''' This method is used to convert V20 to V23
        ''' </summary>
        ''' <param name="objV20Abbr">Original V20 information</param>
        ''' <param name="objV23Abbr">Target V23 information</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal objV20Abbr As DataV20.Address.CAbbr, Optional ByRef objV23Abbr As DataV23.Address.CAbbr = Nothing) _
                                                                  As DataV23.Address.CAbbr
            ' When no target is given, a new V2.3 entry is created. Because the parameter is
            ' ByRef, the caller's variable then also refers to that new object, which is the same
            ' object the function returns.
            If objV23Abbr Is Nothing Then
                objV23Abbr = New DataV23.Address.CAbbr
            End If

            ' Each assignment copies one V2.0 member to the V2.3 member at the same path. The
            ' nested With blocks reach the target's existing sub-objects, such as
            ' SendConfiguration and FaxConfiguration, rather than replacing them, so those
            ' sub-objects have to be present on the V2.3 entry before any member can be set.
            With objV23Abbr
                '*****CAbbr 
                .AbbrNo = objV20Abbr.AbbrNo
                .Name = objV20Abbr.Name
                .SearchKey = objV20Abbr.SearchKey
                .IsWellUse = objV20Abbr.IsWellUse
                .EnableCommunicationSetting = objV20Abbr.EnableCommunicationSetting

                '*****SCommonMode
                With .SendConfiguration
                    ' Only the send group is copied at this level. The remaining send settings
                    ' follow in nested blocks for notification, e-mail information, target address
                    ' type and address information.
                    .SendGroup = objV20Abbr.SendConfiguration.SendGroup

                    '''CNotificationMode
                    With .NotificationMode
                        ''.IsNotification
                        .IsNotification = objV20Abbr.SendConfiguration.NotificationMode.IsNotification

                        ''CEMailMode
                        With .EmailMode
                            .ToInfo = objV20Abbr.SendConfiguration.NotificationMode.EmailMode.ToInfo

                        End With
                    End With

                    '''CEmailInfo
                    With .EmailInfo
                        .SubjectNo = objV20Abbr.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = objV20Abbr.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    '''TargetSendMode
                    .TargetAddressType = objV20Abbr.SendConfiguration.TargetAddressType

                    '''CAddressMode
                    With .AddressInfo
                        ' The single SendMode value and the settings for every destination kind
                        ' below are all copied, whichever kind SendMode selects, so inactive
                        ' destination settings carry over unchanged as well.
                        .SendMode = objV20Abbr.SendConfiguration.AddressInfo.SendMode

                        ''CEmailMode
                        With .EmailMode
                            .ToInfo = objV20Abbr.SendConfiguration.AddressInfo.EmailMode.ToInfo

                        End With

                        ''CFtpServerMode
                        With .FtpServerMode
                            .User = objV20Abbr.SendConfiguration.AddressInfo.FtpServerMode.User
                            .Password = objV20Abbr.SendConfiguration.AddressInfo.FtpServerMode.Password
                            .Folder = objV20Abbr.SendConfiguration.AddressInfo.FtpServerMode.Folder
                            .Address = objV20Abbr.SendConfiguration.AddressInfo.FtpServerMode.Address
                            .PortNo = objV20Abbr.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                            .IsProxy = objV20Abbr.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                            .IsAnonymous = objV20Abbr.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                            .IsPassive = objV20Abbr.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                        End With

                        ''CSmbMode
                        With .SmbMode
                            .Host = objV20Abbr.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = objV20Abbr.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = objV20Abbr.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = objV20Abbr.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With

                        ''CBoxMode
                        With .BoxMode
                            .Name = objV20Abbr.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = objV20Abbr.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        ''CFaxMode
                        With .FaxMode
                            .PhoneNumber = objV20Abbr.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With

                        ''CIfaxMode
                        With .IfaxMode
                            .ToInfo = objV20Abbr.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With

                        ''CAddressInfo
                        .AbbrNo = objV20Abbr.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = objV20Abbr.SendConfiguration.AddressInfo.GroupAbbrNo

                    End With

                End With

                '*****CFaxConfiguration
                With .FaxConfiguration

                    ''CFaxCommonMode
                    With .FaxCommonMode
                        ' The fax settings keep the same two-level shape in both models: common
                        ' fax options first, then send-specific options such as the timer and
                        ' TxSUB/TxPWD, then the iFax capability block.
                        .FaxCapability = objV20Abbr.FaxConfiguration.FaxCommonMode.FaxCapability

                        ''CCommLine
                        With .CommLine
                            .IsAutoInfo = objV20Abbr.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = objV20Abbr.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With

                        .IsOverseas = objV20Abbr.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = objV20Abbr.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = objV20Abbr.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        ''CInOutSide
                        With .InOutSide
                            .Enable = objV20Abbr.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = objV20Abbr.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With

                        .NumberOfOriginal = objV20Abbr.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = objV20Abbr.FaxConfiguration.FaxCommonMode.IsCheck

                    End With

                    '''CFaxSendMode
                    With .FaxSendMode
                        .IsQuickSend = objV20Abbr.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = objV20Abbr.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = objV20Abbr.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = objV20Abbr.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = objV20Abbr.FaxConfiguration.FaxSendMode.IdSend

                        ''CTimer
                        With .Timer
                            .IsEnable = objV20Abbr.FaxConfiguration.FaxSendMode.Timer.IsEnable

                            ''CTimeAccessValue
                            With .TimeAccessValue
                                ' The timer hour and minute are copied as they are. No range is
                                ' checked here, so any value the V2.0 entry holds reaches the V2.3
                                ' entry.
                                .Hour = objV20Abbr.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = objV20Abbr.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With

                        End With

                        .TxSUB = objV20Abbr.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = objV20Abbr.FaxConfiguration.FaxSendMode.TxPWD

                    End With

                    '''CIfaxCapability
                    With .IfaxMode

                        ''CCapability
                        With .Capability
                            ' Unlike the compression flags further down, which are assigned
                            ' directly, the iFax capability, resolution and paper values all pass
                            ' through ChengeBoolean before reaching the Is-prefixed V2.3 members.
                            .IsIfaxCapability = V20toV23Common.CCommon.ChengeBoolean(objV20Abbr.FaxConfiguration.IfaxMode.Capability.IfaxCapability)

                            ''CResolutionCapability
                            With .ResolutionCapability
                                .IsResol200_100 = V20toV23Common.CCommon.ChengeBoolean(objV20Abbr.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = V20toV23Common.CCommon.ChengeBoolean(objV20Abbr.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = V20toV23Common.CCommon.ChengeBoolean(objV20Abbr.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = V20toV23Common.CCommon.ChengeBoolean(objV20Abbr.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = V20toV23Common.CCommon.ChengeBoolean(objV20Abbr.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With

                            ''CPaperCapability
                            With .PaperCapability
                                ' The V2.0 width flags named A4, B4 and A3 map, in that order, to
                                ' the numbered V2.3 flags 1, 2 and 3.
                                .IsFaxOriginalWidth1 = V20toV23Common.CCommon.ChengeBoolean(objV20Abbr.FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidthA4)
                                .IsFaxOriginalWidth2 = V20toV23Common.CCommon.ChengeBoolean(objV20Abbr.FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidthB4)
                                .IsFaxOriginalWidth3 = V20toV23Common.CCommon.ChengeBoolean(objV20Abbr.FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidthA3)
                            End With

                            ''CCompression
                            With .Compression
                                .IsMh = objV20Abbr.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = objV20Abbr.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = objV20Abbr.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = objV20Abbr.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With

                        End With
                    End With

                End With

                ' The edit flag is mapped through GetEditFlag because the V2.0 and V2.3 EEditFlag
                ' enumerations are separate types. MoveCollection relies on this line to carry the
                ' V2.0 entry's flag into each overwritten slot.
                .EditFlag = V20toV23Common.CCommon.GetEditFlag(objV20Abbr.EditFlag)
            End With

            Return objV23Abbr
        End Function

    End Class
End Namespace
