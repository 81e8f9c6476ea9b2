Imports V69Common = DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common
Imports V69UserAuth = DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth
Imports V69Param = DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter
Imports V401Common = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports V401UserAuth = DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports V401Param = DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V401toV69.Common

Namespace V401toV69.UserAuth
''' <summary>
''' Maps department-tracking entries from the V401 format to the V69 format. This covers settings,
''' password, print and box limits, and counters, and it derives function rights from the print and
''' send permissions.
''' </summary>
Public Class CTrack

#Region "Create Collection (One-on-One)"
#Region "From V401 to V69"
	''' <summary>
	''' Create destination list from source list
	''' </summary>
	''' <param name="sourceList">source list</param>
	''' <returns>destination list</returns>
	Public Shared Function CreateCollection(ByVal sourceList As V401UserAuth.CTrackInfoCollection) As V69UserAuth.CTrackInfoCollection
		Dim destList As New V69UserAuth.CTrackInfoCollection()

		For Each item As V401UserAuth.CTrackInfo In sourceList
			' One target per source item, in the same order, always freshly created.
			destList.Add(ConvertItem(item, Nothing))
		Next

		Return destList
	End Function
#End Region
#End Region

#Region "Move Collection (Not One-on-One)"
#Region "From V401toV69"
	''' <summary>
	''' Move from source list to destination list, at the same time parse data from source to serve updating destination
	''' </summary>
	''' <param name="sourceList">Source list</param>
	''' <param name="destList">Destination list</param>
	''' <param name="intStartIndex">Start index of element in destination list to update data</param>
	''' <returns>Number of update destination items</returns>
	Public Shared Function MoveCollection(ByVal sourceList As V401UserAuth.CTrackInfoCollection, ByRef destList As V69UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
		Dim indexes As Integer() = Nothing
		Dim intResult As Integer = 0
		Dim counter As Integer = 0

		With destList
			If intStartIndex < .Count Then
				' Look for items which have EditFlag = Add/Updated
				For i As Integer = intStartIndex To .Count - 1
					Select Case .Item(i).EditFlag
						' EditFlag = Add/Updated
						Case V69Common.CEnumDefine.EEditFlag.Appended, V69Common.CEnumDefine.EEditFlag.Modified
							' Marked positions are collected in ascending order, so targets are
							' filled from the start index onward.
							ReDim Preserve indexes(intResult)
							indexes(intResult) = i
							intResult += 1
					End Select
				Next

				' Create data for items in destination list from items which have EditFlag = Add/Updated
				If intResult > 0 Then
					' Pairing is by position: the nth source item flagged none, add or updated
					' fills the nth marked target found above. Source items with any other flag
					' are skipped and use up no target slot.
					For Each item As V401UserAuth.CTrackInfo In sourceList
						Select Case item.EditFlag
							' EditFlag = Nothing, Add, Updated
							Case V401Common.CEnumDefine.EEditFlag.Registered, V401Common.CEnumDefine.EEditFlag.Appended, V401Common.CEnumDefine.EEditFlag.Modified
								If counter >= intResult Then
									Exit For
								End If
								' Update data
								ConvertItem(item, .Item(indexes(counter)))
								counter += 1
						End Select
					Next
				End If
			End If
		End With

		' Returns how many targets were actually filled, not how many were marked. With three
		' marked targets and two qualifying source items, it returns 2.
		Return counter
	End Function
#End Region
#End Region

#Region "Convert item"
#Region "From 401toV69"
	''' <summary>
	''' Convert from source item to destination item
	''' </summary>
	''' <param name="source">Source item</param>
	''' <param name="dest">Destination item</param>
	''' <returns>Converted item</returns>
	Public Shared Function ConvertItem(ByVal source As V401UserAuth.CTrackInfo, ByVal dest As V69UserAuth.CTrackInfo) As V69UserAuth.CTrackInfo
		' A missing source gives Nothing even when a target is supplied, so CreateCollection adds
		' a Nothing entry at that position.
		If source Is Nothing Then
			Return Nothing
		End If

		If dest Is Nothing Then
			' With no target supplied, a new one is built and returned. Otherwise the given target
			' is filled in place and returned.
			dest = New V69UserAuth.CTrackInfo()
		End If

		' [Data Exchange Specifications ]No.1(Data mapping list)
		With dest
			' The target's existing track setting is always replaced by a freshly built one, so
			' none of its earlier setting values survive.
			.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
			' Without a source counter, a supplied target keeps whatever counter it already had,
			' and a newly created target has none.
			If Not source.TrackCounter Is Nothing Then
				' 2.Attribute definition
				.TrackCounter = New V69Param.CTrackCounter()
				With .TrackCounter
					.TrackID = source.TrackCounter.TrackID

					' [Data Exchange Specifications ]No.1(Data mapping list)
					.TrackType = source.TrackCounter.TrackType

					' 2.Attribute definition
					Dim counter As Integer = 0
					' Each counter list is rebuilt from scratch in source order, dropping any
					' entries the target held before.
					.TotalCounterList = New V69Param.CTypeCounterCollection()
					For counter = 0 To source.TrackCounter.TotalCounterList.Count - 1
						.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(counter), Nothing))
					Next

					.CopyCounterList = New V69Param.CTypeCounterCollection()
					For counter = 0 To source.TrackCounter.CopyCounterList.Count - 1
						.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(counter), Nothing))
					Next

					.PrintCounterList = New V69Param.CTypeCounterCollection()
					For counter = 0 To source.TrackCounter.PrintCounterList.Count - 1
						.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(counter), Nothing))
					Next

					.ScanFaxCounterList = New V69Param.CTypeCounterCollection()
					For counter = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
						.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(counter), Nothing))
					Next

					.TotalSizeCounterList = New V69Param.CSizeCounterCollection()
					For counter = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
						.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(counter), Nothing))
					Next
				End With
			End If
			' The target's own edit flag is overwritten with the mapped source flag.
			.EditFlag = CCommon.GetEditFlag(source.EditFlag)
			.IsExecuteCounterClear = source.IsExecuteCounterClear
		End With

		Return dest
	End Function

	''' <summary>
	''' Convert from source Authentication setting to destination item
	''' </summary>
	''' <param name="source">Source authentication setting</param>
	''' <param name="dest">Destination item</param>
	''' <returns>destination item</returns>
	Public Shared Function ConvertTrackSetting(ByVal source As V401Param.CTrackSetting, ByRef dest As V69Param.CTrackSetting) As V69Param.CTrackSetting
		' The source is read without a null check, so callers must pass a source setting.
		If dest Is Nothing Then
			dest = New V69Param.CTrackSetting
		End If

		' [Data Exchange Specifications ]No.1(Data mapping list)
		With dest
			' Identity, name and password fields are copied unchanged.
			.TrackID = source.TrackID
			.TrackType = source.TrackType
			.TrackName = source.TrackName
			.TrackInfo = source.TrackInfo
			.EnableTrackPassword = source.EnableTrackPassword
			.TrackPassword = source.TrackPassword

			With .TotalPrint
				.Limit = source.TotalPrint.Limit
				.IsLimitOn = source.TotalPrint.IsLimitOn
			End With

			With .BwPrint
				.IsLimitOn = source.BwPrint.IsLimitOn
				.IsPrint = source.BwPrint.IsPrint
				.Limit = source.BwPrint.Limit
			End With

			With .ColorPrint
				.IsLimitOn = source.ColorPrint.IsLimitOn
				.IsPrint = source.ColorPrint.IsPrint
				.Limit = source.ColorPrint.Limit
			End With

			' [Data Exchange Specifications ]No.1(Data mapping list)
			'TrackSetting.ColorSend.IsSend – Parameter.FunctionLimit.EnableFaxSend2(All)と Parameter.FunctionLimit.EnableScan2(All)以外の場合true
			'TrackSetting.ColorSend.IsSend – Parameter.FunctionLimit.EnableFaxSend2(BlackOnly)とParameter.FunctionLimit.EnableScan2(BlackOnly)以外の場合false
			.ColorSend.IsSend = source.ColorSend.IsSend

			' Both limit field pairs are copied as they are, with no derivation between them.
			With .BoxNumberLimit
				' 2.Attribute definition
				.IsLimitOn = source.BoxNumberLimit.IsLimitOn

				' [Data Exchange Specifications ]No.1(Data mapping list)
				.Limit = source.BoxNumberLimit.Limit
				.LimitOn = source.BoxNumberLimit.LimitOn
				.LimitValue = source.BoxNumberLimit.LimitValue
			End With

			' [Data Exchange Specifications ]No.1(Data mapping list)
			With .FunctionLimit
				' Colour permission alone decides the rights whenever it is granted. Colour plus
				' black-and-white gives "All", colour only also gives "All", black-and-white only
				' gives "BlackOnly", and neither gives "Off".
				If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
					' 2.Attribute definition
					' EnableCopy2 – All or Off
					' EnableCopy2 – All or Off, EnablePrintSend2 – All or Off
					' EnablePrint2 – All or Off, EnablePrint2 – All or Off
					' EnableCopy2 – All or Out of Coverage
					' EnablePrintSend2 – All or Out of Coverage, EnablePrint2 – All or Off
					' EnablePrint2 – All or Off, EnablePrint2 – All or Out of Coverage
					' EnableCopy2 = All
					' EnablePrintSend2 = All
					' EnablePrint2 = All
					.EnableCopy2 = "All"
					.EnablePrintSend2 = "All"
					.EnablePrint2 = "All"
				ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
					' 2.Attribute definition
					' EnableCopy2 – BlackOnly or Out of Coverage
					' EnablePrintSend2 – BlackOnly or Out of Coverage
					' EnablePrint2 – BlackOnly or Out of Coverage
					' EnableCopy2 – BlackOnly or Off
					' EnablePrintSend2 – BlackOnly or Off
					' EnablePrint2 – BlackOnly or Off
					' EnableCopy2 = BlackOnly
					' EnablePrintSend2 = BlackOnly
					' EnablePrint2 = BlackOnly
					.EnableCopy2 = "BlackOnly"
					.EnablePrintSend2 = "BlackOnly"
					.EnablePrint2 = "BlackOnly"
				ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
					' 2.Attribute definition
					' EnableCopy2 – All or Out of Coverage, EnablePrintSend2 – All or Out of Coverage
					' EnablePrint2 – All or Out of Coverage, EnableCopy2 – All or Out of Coverage
					' EnablePrintSend2 – All or Out of Coverage, EnablePrint2 - All or Out of Coverage
					' EnablePrint2 - All or Out of Coverage
					' EnableCopy2 – All or Off, EnablePrintSend2 – All or Off
					' EnablePrint2 – All or Off, EnablePrint2 – All or Off
					' EnableCopy2 = All
					' EnablePrintSend2 = All
					' EnablePrint2 = All
					.EnableCopy2 = "All"
					.EnablePrintSend2 = "All"
					.EnablePrint2 = "All"
				Else
					' 2.Attribute definition
					' EnableCopy2 = Off
					' EnablePrintSend2 = Off
					' EnablePrint2 = Off
					.EnableCopy2 = "Off"
					.EnablePrintSend2 = "Off"
					.EnablePrint2 = "Off"
				End If

				' Fax and scan rights never become "Off" here. A colour-send permission gives
				' "All" and anything else gives "BlackOnly".
				If source.ColorSend.IsSend Then
					' 2.Attribute definition
					' EnableFaxSend2 = All
					' EnableScan2 = All
					.EnableFaxSend2 = "All"
					.EnableScan2 = "All"
				Else
					' 2.Attribute definition
					' EnableFaxSend2 = BlackOnly
					' EnableScan2 = BlackOnly
					.EnableFaxSend2 = "BlackOnly"
					.EnableScan2 = "BlackOnly"
				End If
			End With

			' Custom copy and scan patterns are always switched off, whatever the source holds.
			.CopyCustomPattern.IsEnable = False
			.ScanCustomPattern.IsEnable = False
		End With

		Return dest
	End Function

	''' <summary>
	''' Convert from source Type counter to destination item
	''' </summary>
	''' <param name="source">Source Type counter</param>
	''' <param name="dest">Destination item</param>
	''' <returns>destination item</returns>
	Public Shared Function ConvertTypeCounter(ByVal source As V401Param.CTypeCounter, ByRef dest As V69Param.CTypeCounter) As V69Param.CTypeCounter
		If dest Is Nothing Then
			dest = New V69Param.CTypeCounter
		End If

		' [Data Exchange Specifications ]No.1(Data mapping list)
		With dest
			.CounterType = source.CounterType
			.Count = source.Count
		End With

		Return dest
	End Function

	''' <summary>
	''' Convert from source Total Size Counter to destination item
	''' </summary>
	''' <param name="source">Source Total Size Counter</param>
	''' <param name="dest">Destination item</param>
	''' <returns>destination item</returns>
	Public Shared Function ConvertSizeCounter(ByVal source As V401Param.CSizeCounter, ByRef dest As V69Param.CSizeCounter) As V69Param.CSizeCounter
		If dest Is Nothing Then
			dest = New V69Param.CSizeCounter
		End If

		' [Data Exchange Specifications ]No.1(Data mapping list)
		With dest
			.SizeCode = source.SizeCode
			.Count = source.Count
		End With

		Return dest
	End Function
#End Region
#End Region
End Class
End Namespace
