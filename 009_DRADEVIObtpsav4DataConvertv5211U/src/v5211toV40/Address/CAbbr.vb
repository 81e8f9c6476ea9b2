' Converts abbreviated address entries from the V5211 data objects to the V40 ones, either by
' building a new list or by overwriting slots in an existing V40 list. CreateCollection and
' MoveCollection pass only entries that IsEnableSendMode accepts on to ConvertItem. ConvertItem
' copies fields by hand into the destination's nested objects and gives ReferLicence fresh
' defaults. Both Convert overloads instead take every entry and copy it through
' CTransferByReflection onto a defaulted object. All paths set EditFlag by translating the source
' flag through Common.CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211
Imports DRADEVIO.bt.psa.v4.DataObjectV40

Namespace v5211toV40.Address
	''' <summary>
	''' Holds only shared functions, so no state is kept between calls.
	''' </summary>
	Public Class CAbbr

#Region "CreateCollection(source As CAbbrCollection) As CAbbrCollection"
		''' <summary>
		''' This function creates the destination object list.
		''' </summary>
		''' <returns>Returns the created object. </returns>
		''' <remarks>The destination object list. </remarks>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV5211.Device.Address.CAbbrCollection) As DataObjectV40.Device.Address.CAbbrCollection
			' The result holds one entry per accepted source, in source order, so an empty or
			' fully filtered source list gives an empty collection rather than Nothing.
			Dim destList As New DataObjectV40.Device.Address.CAbbrCollection

			For Each source As DataObjectV5211.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(source) = True Then
                    ' Passing Nothing makes ConvertItem build a new destination object, and that
                    ' new object is what gets added.
                    destList.Add(ConvertItem(source, Nothing))
                End If
			Next
			Return destList
		End Function
#End Region

#Region "MoveCollection(source, ByRef dest As CAbbrCollection) As Integer"
		''' <summary>
		''' Overwrites the Deleted or Modified entries of destList, from intStartIndex on, with
		''' converted Appended, Modified or Registered sources, and returns how many were
		''' overwritten. Example: with six entries and start 2, where indices 2 to 5 are flagged
		''' Deleted, another flag, Modified and Deleted, slots 2, 4 and 5 are recorded. With four
		''' qualifying sources, the first three fill those slots in order and 3 is returned. The
		''' items of destList are changed in place.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV5211.Device.Address.CAbbrCollection, _
		 ByRef destList As DataObjectV40.Device.Address.CAbbrCollection, _
		 ByVal intStartIndex As Integer) As Integer
			Dim index As Integer
			' arr collects the destination indices that may be overwritten, in ascending order,
			' and stays Nothing when none are found.
			Dim arr() As Integer = Nothing
			Dim actualCount As Integer = 0
			' arrayIndex is both the next slot of arr to fill and the count that is returned.
			Dim arrayIndex As Integer = 0

			' Nothing is scanned unless intStartIndex lies at or before the last index. With 5
			' entries, a start index of 4 scans index 4, but a start index of 5 returns 0.
			If (intStartIndex <= destList.Count - 1) Then
				'destListにインデックスの開始位置から順にチェックし、
				'EditFlag=Delete and Update の要素があればindex値を保存する。
				For index = intStartIndex To destList.Count - 1
					' The Deleted and Modified cases have empty bodies, so they fall through to
					' the recording below, while every other flag skips the entry.
					Select Case destList.Item(index).EditFlag
						Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
						Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
						Case Else
							Continue For
					End Select
					' Grows the array by one element each time, so after the next two lines its
					' length equals actualCount.
					ReDim Preserve arr(actualCount)

					arr(actualCount) = index
					actualCount = actualCount + 1
				Next

				'保存したDelete or Update対象が存在していた場合、sourceListを先頭から調べ、
				'目的要素の更新データ（EditFlag=Add or Update or Latest）を更新する
				If actualCount > 0 Then
					' Sources are walked from the start of sourceList on every call, regardless of
					' intStartIndex, and are matched to slots purely by order: the nth qualifying
					' source goes to the nth recorded slot.
					For Each source As DataObjectV5211.Device.Address.CAbbr In sourceList
						Select Case source.EditFlag
							Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended, _
								DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified, _
								DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered
								' A source with a qualifying flag also needs an accepted send
								' mode, and a rejected source uses no slot.
								If IsEnableSendMode(source) = True Then
									' The existing destination object is written in place, so its
									' list position and any fields ConvertItem does not set are
									' kept. Once the recorded slots run out, the remaining
									' sources are not moved.
									If arrayIndex >= actualCount Then Exit For
									' AbbrNo is saved because ConvertItem overwrites it with the
									' source's number. Restoring it keeps the slot's own number,
									' while every other field ConvertItem assigns comes from the
									' source.
									Dim strAbbrNo As String = destList.Item(arr(arrayIndex)).AbbrNo
									' The return value is not needed here because ConvertItem
									' writes into the existing item that is passed in.
									ConvertItem(source, destList.Item(arr(arrayIndex)))
									destList.Item(arr(arrayIndex)).AbbrNo = strAbbrNo
									arrayIndex = arrayIndex + 1
								End If
						End Select
					Next
				End If
			End If

			' Returns 0 when the start index is past the end, when no Deleted or Modified slot is
			' found, or when no source qualifies.
			Return arrayIndex
		End Function

        ''' <summary>
        ''' Rejects an entry only when WhatIsMySendMode is NotRegistered, and returns True for every
        ''' other send mode value.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV5211.Device.Address.CAbbr) As Boolean
            Dim MyAddressMode As DataObjectV5211.Device.Common.CEnumDefine.SendModeType = source.WhatIsMySendMode

            Select Case MyAddressMode
                Case DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                    DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                    DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    '旧項目でないのでコンバートしない
                    Return False
            End Select

            '旧項目であるのでコンバートする
            Return True
        End Function
#End Region

#Region "ConvertItem(source As CAbbr, ByRef dest As CAbbr) As CAbbr"
        ''' <summary>
        ''' This function create destination object and sets the source data.
        ''' </summary>
        ''' <param name="source">source object</param>
        ''' <param name="dest">desination object</param>
        ''' <returns>Returns the created object. </returns>
        ''' <remarks>The destination object. </remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.Address.CAbbr, _
         ByRef dest As DataObjectV40.Device.Address.CAbbr) As DataObjectV40.Device.Address.CAbbr

            ' Because dest is ByRef, a new object created here also replaces the caller's
            ' variable, and the same object is returned.
            If dest Is Nothing Then
                dest = New DataObjectV40.Device.Address.CAbbr()
            End If

            ' When dest already exists, its nested objects are reused and only the fields assigned
            ' below are overwritten, so any field not listed here keeps its earlier value.
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                '追加項目へ初期設定値を設定
                .ReferLicence = New DataObjectV40.Device.Address.Parameter.CReferLicence()
                .ReferLicence.SetDefault()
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
                        ' These AbbrNo and GroupAbbrNo values inside AddressInfo are copied
                        ' separately from the entry's own AbbrNo, which is set at the top.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With

                ' The fax settings are copied in the same way, by writing into the nested objects
                ' the destination already holds.
                With .FaxConfiguration
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                            ' After Line is copied, a source on Line3 or Line4 gets the CommLine
                            ' member inside this CommLine object set to "None". Any other line
                            ' value is left as copied.
                            If source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") _
                                OrElse source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4") Then
                                .CommLine = "None"
                            End If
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
                                ' The source resolution flags are strings and pass through
                                ' ChengeBoolean, so an empty value becomes False instead of
                                ' failing the conversion.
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

                ' The source EditFlag is a V5211 enum value, so it is translated to the V40 enum
                ' through Common.CCommon.GetEditFlag rather than copied.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With
            Return dest
        End Function

        ''' <summary>
        ''' An empty string or Nothing gives False, because VB's string = treats Nothing as empty.
        ''' Otherwise VB's CType conversion applies: "True" or "False" in any letter case converts,
        ''' a numeric string gives False for zero and True for anything else, and any other text
        ''' throws InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            End If
            Return CType(strParam, Boolean)
        End Function
#End Region

#Region "ConvertCollection(source As CAbbrCollection()) As CAbbrCollection"
        ''' <summary>
        ''' This function creates the destination object list.
        ''' </summary>
        ''' <returns>Returns the created object. </returns>
        ''' <remarks>The destination object list. </remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV5211.Device.Address.CAbbrCollection) As DataObjectV40.Device.Address.CAbbrCollection
            ' Unlike CreateCollection, this converts every source entry with no send-mode filter,
            ' and it uses the reflection-based overload.
            Dim destList As New DataObjectV40.Device.Address.CAbbrCollection

            For Each source As DataObjectV5211.Device.Address.CAbbr In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function
#End Region

#Region "Convert(source As CAbbr) As CAbbr"
        ''' <summary>
        ''' This function creates the destination object.
        ''' </summary>
        ''' <param name="source">The source object.</param>
        ''' <returns>Returns the created object. </returns>
        ''' <remarks>The destination object. </remarks>
        Public Shared Function Convert(ByVal source As DataObjectV5211.Device.Address.CAbbr) As DataObjectV40.Device.Address.CAbbr
            Dim dest As DataObjectV40.Device.Address.CAbbr = New DataObjectV40.Device.Address.CAbbr()

            ' SetDefault(True) runs first so that destination members the transfer does not fill
            ' keep their defaults. The transfer then overwrites what it copies, and EditFlag is
            ' assigned afterwards so the translated value is the one that remains.
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
#End Region
	End Class

End Namespace
