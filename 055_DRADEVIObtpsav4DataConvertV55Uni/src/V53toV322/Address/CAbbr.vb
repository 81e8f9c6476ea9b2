' Converts address-book abbreviation entries from the V5.3 data objects into V3.2 data objects. It
' can either build a fresh collection or overwrite slots of an existing one. CreateCollection and
' MoveCollection both filter entries through IsEnableSendMode and pass each kept entry to
' ConvertItem, which copies the fields explicitly, sets fixed reference-licence values and maps
' the edit flag. The Convert overloads work differently: they keep every entry, start from the
' V3.2 defaults and fill the target through CTransferByReflection.Transfer. MoveCollection relies
' on the destination list already holding edited entries in the same order as the edited source
' entries.
Option Strict Off
Option Explicit On

Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common

Namespace V53toV322.Address

Public Class CAbbr

#Region "CreateCollection"

	''' <summary>
	''' CreateCollection
	''' </summary>
	''' <param name="sourceList">V5.3 Abbr</param>
	''' <returns>V3.2 Abbr</returns>
	Public Shared Function CreateCollection( _
		ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection _
		) As DataObjectV322.Device.Address.CAbbrCollection

		' The result starts empty, so an empty source list, or one in which no entry has a usable
		' send mode, yields an empty collection rather than Nothing.
		Dim destCollection As New DataObjectV322.Device.Address.CAbbrCollection
        
		For Each obj As DataObjectV53.Device.Address.CAbbr In sourceList
            ' Entries whose send mode is NotRegistered are dropped here, so the result can hold
            ' fewer items than the source and the positions no longer line up one to one.
            If IsEnableSendMode(obj) = True Then
                ' Passing Nothing makes ConvertItem allocate a new V3.2 entry, and that new object
                ' is what gets added to the collection.
                Dim dest As DataObjectV322.Device.Address.CAbbr = Nothing
                Call destCollection.Add(ConvertItem(obj, dest))
            End If
        Next

		Return destCollection

	End Function

    ''' <summary>
    ''' Overwrites in place the destination entries from intStartIndex onward that are flagged
    ''' Appended or Modified, using the source entries flagged Appended, Modified or Deleted in
    ''' order and skipping those with a NotRegistered send mode; it returns how many were written.
    ''' Example: with intStartIndex 2 and destination items 2 and 4 Appended, the slots are {2, 4};
    ''' edited source entries A, B (NotRegistered), C and D put A into item 2 and C into item 4,
    ''' then the loop stops at D and 2 is returned.
    ''' </summary>
    Public Shared Function MoveCollection( _
            ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection, _
            ByRef destList As DataObjectV322.Device.Address.CAbbrCollection, _
            ByVal intStartIndex As Integer _
            ) As Integer

        Dim i As Integer
        ' Number of destination slots collected, which also caps how many source entries may be
        ' written.
        Dim cntDiff As Integer = 0
        Dim arrDiff() As Integer = Nothing
        Dim intConvertCount As Integer = 0

        ' When intStartIndex is past the last destination index, which includes an empty
        ' destination list, nothing is touched and 0 is returned.
        If intStartIndex <= (destList.Count - 1) Then
            '追加、変更された場合
            For i = intStartIndex To destList.Count - 1
                Select Case destList.Item(i).EditFlag
                    Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended, _
                    DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                        ' The slot array grows by one element per match and keeps the earlier
                        ' indices, so arrDiff(k) is the destination index of the k-th edited slot
                        ' in list order.
                        ReDim Preserve arrDiff(cntDiff)
                        arrDiff(cntDiff) = i
                        cntDiff = cntDiff + 1
                    Case Else
                        '継続処理
                End Select
            Next i

            ' With no edited destination slot there is nothing to write into, so the source list
            ' is not scanned.
            If cntDiff > 0 Then
                For Each obj As DataObjectV53.Device.Address.CAbbr In sourceList
                    ' Unchanged source entries are passed over and do not use up a slot, while
                    ' Deleted entries count as edits here even though only Appended and Modified
                    ' destination slots are collected.
                    Select Case obj.EditFlag
                        Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, _
                        DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, _
                        DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted

                            '設定の編集があれば
                            If intConvertCount >= cntDiff Then Exit For
                            ' The slot counter only advances when an entry is actually written, so
                            ' a NotRegistered entry leaves its slot for the next usable source
                            ' entry.
                            If IsEnableSendMode(obj) = True Then
                                ' The destination entry already exists, so ConvertItem overwrites
                                ' its fields instead of creating a new object, and the returned
                                ' reference is not needed.
                                ConvertItem(obj, destList.Item(arrDiff(intConvertCount)))
                                intConvertCount = intConvertCount + 1
                            End If

                        Case Else
                            '継続処理
                    End Select
                Next
            End If
        End If

        ' Can be lower than the number of slots when the source runs out of usable edited entries;
        ' slots left over keep their previous contents.
        Return intConvertCount

    End Function

    ''' <summary>
    ''' Returns False only for the NotRegistered send mode and True for every other value.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV53.Device.Address.CAbbr) As Boolean

        Select Case source.WhatIsMySendMode
            Case DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
            DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
            DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
            Case Else
                Return True
        End Select

    End Function

#End Region

#Region "ConvertItem"

	''' <summary>
	''' ConvertItem
	''' </summary>
	''' <param name="source">V5.3 Abbr</param>
	''' <param name="dest">V3.2 Abbr</param>
	''' <returns>V3.2 Abbr</returns>
	Public Shared Function ConvertItem( _
		ByVal source As DataObjectV53.Device.Address.CAbbr, _
		ByRef dest As DataObjectV322.Device.Address.CAbbr _
		) As DataObjectV322.Device.Address.CAbbr

        ' A caller that passes an existing object gets that same object back with the fields below
        ' overwritten, and any field of dest not assigned below keeps its previous value.
        If dest Is Nothing Then
            dest = New DataObjectV322.Device.Address.CAbbr
        End If

        '1.Set AbbrNo
        With dest
            ' The nested With blocks below write into whatever sub-objects dest's properties
            ' return, such as SendConfiguration and FaxConfiguration; ReferLicence is the only one
            ' replaced with a new object.
            .AbbrNo = source.AbbrNo

            '2.Set Name
            .Name = source.Name

            '3.Set SearchKey
            .SearchKey = source.SearchKey

            '4.Set IsWellUse
            .IsWellUse = source.IsWellUse

            .EnableCommunicationSetting = source.EnableCommunicationSetting

            '5.Set ReferLicence
            .ReferLicence = New DataObjectV322.Device.Address.Parameter.CReferLicence
            ' The reference licence is always rebuilt with the use mode fixed to "Level" and the
            ' group number to "0", so only the permitted level comes from the source and no group
            ' setting from the source carries over.
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            '6.Set SendConfiguration
            With .SendConfiguration

                '6-1.Set SendGroup
                .SendGroup = source.SendConfiguration.SendGroup

                '6-2.Set NotificationMode
                With .NotificationMode

                    '6-2-1.Set IsNotification
                    .IsNotification = source.SendConfiguration.NotificationMode.IsNotification

                    '6-2-2.Set EmailMode
                    With .EmailMode

                        '5-2-2-1.Set ToInfo
                        .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo

                    End With

                End With

                '6-3.Set EmailInfo
                With .EmailInfo

                    '6-3-1.Set SubjectNo
                    .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo

                    '6-3-2.Set ContentsNo
                    .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo

                End With

                '6-4.Set TargetAddressType
                .TargetAddressType = source.SendConfiguration.TargetAddressType

                '6-5.Set AddressInfo
                With .AddressInfo

                    '6-5-2.Set SendMode
                    .SendMode = source.SendConfiguration.AddressInfo.SendMode

                    '6-5-3.Set EmailMode
                    With .EmailMode

                        .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo

                    End With

                    '6-5-4.Set FtpServerMode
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

                    '6-5-4.Set SmbMode
                    With .SmbMode

                        .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                        .User = source.SendConfiguration.AddressInfo.SmbMode.User
                        .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                        .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder

                    End With

                    '6-5-6.Set BoxMode
                    With .BoxMode

                        .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                        .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID

                    End With

                    '6-5-7.Set FaxMode
                    With .FaxMode

                        .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber

                    End With

                    '6-5-8.Set IfaxMode
                    With .IfaxMode

                        .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo

                    End With

                    '6-5-9.Set SipFaxMode
                    With .SipFaxMode

                        .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber

                    End With

                    '6-5-10.Set IPAddressFaxMode
                    With .IPAddressFaxMode

                        .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo

                    End With

                    '6-5.11
                    With .WebDavMode

                        .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                        .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                        .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                        .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                        .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                        .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                        .User = source.SendConfiguration.AddressInfo.WebDavMode.User

                    End With

                    ' Both address numbers are copied as-is, with no check against the entry's own
                    ' AbbrNo set above.
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                    With .SmimeSetting

                        .AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    End With

                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                End With

            End With

            'Pre-Final translated following.

            '7.Set FaxConfiguration
            With .FaxConfiguration

                '7-1.Set NetworkFaxMode
                With .NetworkFaxMode

                    .Model = source.FaxConfiguration.NetworkFaxMode.Model

                End With

                '7-2.Set FaxCommonMode
                With .FaxCommonMode

                    '7-2-1.Set FaxCapability
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                    '7-2-2.Set CommLine
                    With .CommLine

                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        ' When the source line is "Line3" or "Line4", the CommLine member of the
                        ' CommLine object is set to "None" after Line has been copied unchanged;
                        ' for any other line value this method does not assign that member.
                        If source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") OrElse source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4") Then
                            .CommLine = "None"
                        End If

                    End With

                    '7-2-3.Set IsOverseas
                    .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas

                    '7-2-4.Set IsEcmOFF
                    .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF

                    '7-2-5.Set IsV34ModemOFF
                    .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                    '7-2-6.Set InOutSide
                    With .InOutSide

                        .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                        .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side

                    End With

                    '7-2-7.Set NumberOfOriginal
                    .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal

                    '7-2-8.Set IsCheck
                    .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck

                End With

                '7-3.Set FaxSendMode
                With .FaxSendMode

                    .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                    .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                    .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                    .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                    .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                    '7-3-6.Set Timer
                    With .Timer

                        .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable

                        '7-3-6-2.Set TimeAccessValue
                        With .TimeAccessValue

                            .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                            .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute

                        End With

                    End With

                    .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                    .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD

                End With

                '7-4.Set IfaxMode
                With .IfaxMode

                    '7-4-1.Set Capability
                    With .Capability

                        '7-4-1-1.Set IfaxCapability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                        '7-4-1-2.Set ResolutionCapability
                        With .ResolutionCapability

                            ' Each resolution flag arrives as a string and goes through
                            ' ChengeBoolean, so an empty value becomes False instead of raising a
                            ' conversion error.
                            .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)

                        End With

                        '7-4-1-3.Set PaperCapability
                        With .PaperCapability

                            .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                            .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                            .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3

                        End With

                        '7-4-1-4.Set Compression
                        With .Compression

                            .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                            .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                            .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                            .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig

                        End With

                    End With

                End With

            End With

			' The edit flag is mapped from the V5.3 enumeration to the V3.2 one through
			' CCommon.GetEditFlag rather than copied, because the two versions use separate
			' enumeration types.
			.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        End With

        Return dest

    End Function

    ''' <summary>
    ''' Turns a text flag into a Boolean for the resolution capability fields.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        ' In Visual Basic, comparing Nothing with "" gives True, so both a missing string and an
        ' empty one return False.
        If strParam = "" Then
            Return False
        Else
            ' CBool accepts "True" and "False" in any letter case, as well as numeric text where
            ' zero gives False; any other text raises InvalidCastException, which propagates out
            ' of ConvertItem.
            Return CBool(strParam)
        End If

    End Function

#End Region


#Region "Convert"

	''' <summary>
	''' Convert
	''' </summary>
	''' <remarks>V5 Abbr > V3.2 Abbr</remarks>
	Public Shared Function Convert( _
		ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection _
		) As DataObjectV322.Device.Address.CAbbrCollection

		' Unlike CreateCollection, this overload keeps every entry whatever its send mode, so the
		' result has one item per source item in the same order.
		Dim _CAbbrList As New DataObjectV322.Device.Address.CAbbrCollection
		For Each obj As DataObjectV53.Device.Address.CAbbr In sourceList
			_CAbbrList.Add(Convert(obj))
		Next
		Return _CAbbrList
	End Function

	''' <summary>
	''' Convert
	''' </summary>
	''' <returns>V3.2 Abbr</returns>
	''' <remarks>V5.3 Abbr > V3.2 Abbr</remarks>
	Public Shared Function Convert( _
		ByVal source As DataObjectV53.Device.Address.CAbbr _
		) As DataObjectV322.Device.Address.CAbbr

		Dim _CAbbr As New DataObjectV322.Device.Address.CAbbr

		' Defaults are set first so that any property the reflection transfer does not assign
		' keeps its V3.2 default value.
		_CAbbr.SetDefault(True)
		' The target is passed as a plain Object to the reflection-based transfer, and here the
		' reference licence is not forced to "Level" as it is in ConvertItem.
		CTransferByReflection.Transfer(source, CType(_CAbbr, Object))

		' Set after the transfer so that the entry ends up with the mapped V3.2 edit flag,
		' whatever the transfer wrote into EditFlag.
		_CAbbr.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

		Return _CAbbr

	End Function

#End Region

End Class
End Namespace
