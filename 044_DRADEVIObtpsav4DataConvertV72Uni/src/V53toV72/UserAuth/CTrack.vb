' Converts user-authentication track records from the V53 data objects into the V72 data objects.
' CreateCollection builds a fresh V72 list, and MoveCollection writes converted V53 items into
' chosen slots of an existing V72 list. Both pass each item through ConvertItem, which hands the
' track setting to ConvertTrackSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. IsMonochrome is passed down unchanged and only changes the function-limit
' color modes in ConvertTrackSetting. Each helper creates its destination when given Nothing, and
' otherwise fills the object it is given.
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V53toV72.Common

Namespace V53toV72.UserAuth
	''' <summary>
	''' CTrackクラスコンバータークラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CTrack
		''' <summary>
		''' CTrackCollectionオブジェクトの生成
		''' </summary>
		''' <param name="sourceList">旧Collectionオブジェクト</param>
		''' <returns>新Collectionオブジェクト</returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection
			Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection
			For Each source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo In sourceList
				' Items are converted into new objects in the source's enumeration order. A
				' Nothing entry in sourceList adds a Nothing entry here, because ConvertItem
				' returns Nothing for it.
				destList.Add(CTrack.ConvertItem(source, Nothing, IsMonochrome))
			Next
			Return destList
		End Function

		''' <summary>
		''' Collectionオブジェクトのデータの移動
		''' </summary>
		''' <param name="sourceList">変換元Collectionオブジェクト</param>
		''' <param name="destList">変換先Collectionオブジェクト</param>
		''' <param name="intStartIndex">変換対象のインデックス</param>
		''' <returns>変換数</returns>
		''' <remarks></remarks>
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
			' intTargets holds the destList indices that may be overwritten and grows one slot at
			' a time through ReDim Preserve; intTargetCnt is its length.
			Dim intTargets() As Integer = Nothing
			Dim intTargetCnt As Integer = 0
			Dim intConvertCnt As Integer = 0
			' Returns 0 without scanning when intStartIndex is beyond the last index, so a
			' start past the final item never converts anything.
			If intStartIndex >= destList.Count Then
				Return intConvertCnt
			End If
			' Only slots flagged Deleted or Appended, from intStartIndex onward, become targets,
			' and they are recorded in ascending index order.
			For iLoop As Integer = intStartIndex To (destList.Count - 1) Step 1
				Select Case destList.Item(iLoop).EditFlag
					Case DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted, DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
						ReDim Preserve intTargets(intTargetCnt)
						intTargets(intTargetCnt) = iLoop
						intTargetCnt = intTargetCnt + 1
				End Select
			Next

			' When no slot qualifies, sourceList is not read at all.
			If intTargetCnt <= 0 Then
				Return intConvertCnt
			End If

			' Sources flagged Appended, Modified or Registered fill the targets in order. Example:
			' dest flags [Registered, Deleted, Appended, Modified] with intStartIndex 1 give
			' targets [1, 2]. Source flags [Deleted, Appended, Registered, Modified] then skip
			' source 0, write source 1 into dest 1 and source 2 into dest 2, stop at source 3, and
			' the function returns 2.
			For Each source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo In sourceList
				Select Case source.EditFlag
					Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
						' Once every target slot is filled, the remaining sources are ignored. If
						' the sources run out first, the leftover target slots keep their old
						' contents.
						If intConvertCnt >= intTargetCnt Then Exit For
						' ConvertItem fills the existing destList object in place, so its return
						' value is not needed. The slot's EditFlag is replaced by the flag derived
						' from the source.
						CTrack.ConvertItem(source, destList.Item(intTargets(intConvertCnt)), IsMonochrome)
						intConvertCnt = intConvertCnt + 1
				End Select
			Next

			' The result is the number of slots overwritten, which is never more than
			' intTargetCnt.
			Return intConvertCnt
		End Function
	
        ''' <summary>
        ''' CTrackInfoオブジェクトのプロパティのコピー
        ''' </summary>
        ''' <param name="source">元オブジェクト</param>
        ''' <param name="dest">先オブジェクト</param>
        ''' <returns>CTrackInfoオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo
            If source Is Nothing Then
                Return Nothing
            End If
            ' When dest is supplied, its fields are overwritten in place and the same object is
            ' returned.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo
            End If
            With dest
                ' A new CTrackSetting is always built here, replacing any setting dest already
                ' had.
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
                ' When the source has no counter, dest keeps whatever TrackCounter it already
                ' held.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim iLoop As Integer = 0
                        ' Each of the five counter lists is rebuilt from empty, converting entries
                        ' index by index so their order is kept.
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For iLoop = 0 To source.TrackCounter.TotalCounterList.Count - 1 Step 1
                            .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(iLoop), Nothing))
                        Next
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For iLoop = 0 To source.TrackCounter.CopyCounterList.Count - 1 Step 1
                            .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(iLoop), Nothing))
                        Next
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For iLoop = 0 To source.TrackCounter.PrintCounterList.Count - 1 Step 1
                            .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(iLoop), Nothing))
                        Next
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For iLoop = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1 Step 1
                            .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(iLoop), Nothing))
                        Next
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection
                        For iLoop = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1 Step 1
                            .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(iLoop), Nothing))
                        Next
                    End With
                End If
                ' The V53 edit flag is translated into the V72 enumeration by CCommon.GetEditFlag
                ' rather than copied as is.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

		''' <summary>
		''' CTrackSettingオブジェクトのプロパティのコピー
		''' </summary>
		''' <param name="source">元オブジェクト</param>
		''' <param name="dest">先オブジェクト</param>
		''' <returns>CTrackSettingオブジェクト</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTrackSetting
			' dest is ByRef, so a setting created here is also handed back through the caller's
			' variable.
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTrackSetting
			End If
			With dest
				.TrackID = source.TrackID
				.TrackType = source.TrackType
				.TrackName = source.TrackName
				.TrackInfo = source.TrackInfo
				.EnableTrackPassword = source.EnableTrackPassword
				.TrackPassword = source.TrackPassword
				.AccountStop = source.AccountStop
				' Nested groups are written member by member into the sub-objects dest already
				' holds. Members not listed here keep their existing values.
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
				' Only IsSend is carried over for color sending.
				.ColorSend.IsSend = source.ColorSend.IsSend
				With .BoxNumberLimit
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn
					.Limit = source.BoxNumberLimit.Limit
					.LimitOn = source.BoxNumberLimit.LimitOn
					.LimitValue = source.BoxNumberLimit.LimitValue
				End With
				With .FunctionLimit
					.IsEnableBox = source.FunctionLimit.IsEnableBox
					.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
					.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
					.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
					.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
					.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
					.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
					' On a color device, the three modes are copied as they are. On a monochrome
					' device, "BlackOnly" becomes "All" and any other value is copied. For
					' example, EnableCopy2 "BlackOnly" with IsMonochrome True gives "All", while
					' the same input with IsMonochrome False stays "BlackOnly".
					If IsMonochrome = False Then
						.EnableCopy2 = source.FunctionLimit.EnableCopy2
						.EnablePrint2 = source.FunctionLimit.EnablePrint2
						.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
					Else
						If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
							.EnableCopy2 = "All"
						Else
							.EnableCopy2 = source.FunctionLimit.EnableCopy2
						End If
						If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
							.EnablePrint2 = "All"
						Else
							.EnablePrint2 = source.FunctionLimit.EnablePrint2
						End If
						If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
							.EnablePrintSend2 = "All"
						Else
							.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
						End If
					End If
					' Scan and fax-send modes are copied unchanged, whatever IsMonochrome is.
					.EnableScan2 = source.FunctionLimit.EnableScan2
					.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
				End With
			End With

			Return dest
		End Function

		''' <summary>
		''' CTypeCounterオブジェクトのプロパティのコピー
		''' </summary>
		''' <param name="source">元オブジェクト</param>
		''' <param name="dest">先オブジェクト</param>
		''' <returns>CTypeCounterオブジェクト</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
			' ByRef dest lets a newly created counter reach the caller. ConvertItem always passes
			' Nothing, so each list entry is a new object.
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
			End If
			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			Return dest
		End Function

		''' <summary>
		''' CSizeCounterオブジェクトのプロパティのコピー
		''' </summary>
		''' <param name="source">元オブジェクト</param>
		''' <param name="dest">先オブジェクト</param>
		''' <returns>CSizeCounterオブジェクト</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
			' Works like ConvertTypeCounter: a size counter is created when dest is Nothing and is
			' also returned through the ByRef parameter.
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
			End If
			With dest
				' Only the size code and the count are copied.
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With

			Return dest
		End Function


	End Class
End Namespace
