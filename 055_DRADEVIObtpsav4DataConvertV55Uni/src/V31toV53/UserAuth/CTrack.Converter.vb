' Copies a version 3.1 user-authentication track setting and its type and size counters into the
' matching version 5.3 objects, field by field. Each converter fills the destination passed by
' reference, creating it when it is Nothing, and returns that same object. A caller can therefore
' pass Nothing and use the result, or update an existing object in place. ConvertTrackSetting also
' works out the version 5.3 function limits from the old print and send flags.
Imports V31Param = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace V31toV53.UserAuth
Partial Public Class CTrack

#Region " Set by default from V3 to V4 "

	''' <summary>
	''' Because dest is ByRef, a Nothing argument is replaced by the new object in the caller's
	''' variable as well as being returned.
	''' </summary>
	Public Shared Function ConvertTrackSetting(ByVal source As V31Param.CTrackSetting, ByRef dest As CTrackSetting) As CTrackSetting
		If dest Is Nothing Then dest = New CTrackSetting

		With dest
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
			With .ColorSend
				.IsSend = source.ColorSend.IsSend
			End With
			With .BoxNumberLimit
				.IsLimitOn = source.BoxNumberLimit.IsLimitOn
				.Limit = source.BoxNumberLimit.Limit
				.LimitOn = source.BoxNumberLimit.LimitOn
				.LimitValue = source.BoxNumberLimit.LimitValue

			End With

			'////////////////////////////////////////////////////
			'    FunctionLimit
			'////////////////////////////////////////////////////

			With .FunctionLimit
				' Color permission wins here: any source that allows color printing gives "All",
				' black-and-white only gives "BlackOnly", and neither gives "Off". For example,
				' ColorPrint.IsPrint True with BwPrint.IsPrint False still yields "All" for copy,
				' print-send and print.
				If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
					.EnableCopy2 = "All"
					.EnablePrintSend2 = "All"
					.EnablePrint2 = "All"
				ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint Then
					.EnableCopy2 = "BlackOnly"
					.EnablePrintSend2 = "BlackOnly"
					.EnablePrint2 = "BlackOnly"
				ElseIf source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint = False Then
					.EnableCopy2 = "All"
					.EnablePrintSend2 = "All"
					.EnablePrint2 = "All"
				Else
					.EnableCopy2 = "Off"
					.EnablePrintSend2 = "Off"
					.EnablePrint2 = "Off"
				End If

				' Fax send and scan never become "Off": without color send they are limited to
				' "BlackOnly", and with it they are set to "All".
				If source.ColorSend.IsSend Then
					.EnableFaxSend2 = "All"
					.EnableScan2 = "All"
				Else
					.EnableFaxSend2 = "BlackOnly"
					.EnableScan2 = "BlackOnly"
				End If
			End With


			'////////////////////////////////////////////////////
			'    Custom Pattern
			'////////////////////////////////////////////////////
			With .CopyCustomPattern
				' Copy and scan custom patterns are always disabled, whatever the source setting
				' holds.
				.IsEnable = False
			End With
			With .ScanCustomPattern
				.IsEnable = False
			End With

		End With

		Return dest
	End Function

	''' <summary>
	''' Copies the counter type and count unchanged, with the same create-if-Nothing and return-dest
	''' rule as the other converters.
	''' </summary>
	Public Shared Function ConvertTypeCounter(ByVal source As V31Param.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
		If dest Is Nothing Then dest = New CTypeCounter

		With dest
			.CounterType = source.CounterType
			.Count = source.Count
		End With

		Return dest

	End Function

	''' <summary>
	''' Copies the size code and count unchanged, using the same pattern as ConvertTypeCounter.
	''' </summary>
	Public Shared Function ConvertSizeCounter(ByVal source As V31Param.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
		If dest Is Nothing Then dest = New CSizeCounter

		With dest
			.SizeCode = source.SizeCode
			.Count = source.Count
		End With

		Return dest
	End Function

#End Region

End Class
End Namespace
