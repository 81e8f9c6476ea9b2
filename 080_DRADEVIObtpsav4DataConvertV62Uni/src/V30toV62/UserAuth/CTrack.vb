' Converts user-auth track records from the V30 data-object model into the V62 model.
' CreateCollection builds a new V62 collection by passing each source item through ConvertItem,
' while MoveCollection writes converted data into existing V62 entries that are flagged Modified
' or Appended. ConvertItem hands the settings to ConvertTrackSetting and each counter entry to
' ConvertTypeCounter or ConvertSizeCounter, and maps the edit flag through
' Common.CCommon.GetEditFlag. Every member is shared and no state is kept between calls.
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV62 = DRADEVIO.bt.psa.v4.DataObjectV62

Namespace V30toV62.UserAuth
	Public Class CTrack
#Region " methods declare "
		''' <summary>
		''' intended to create new collection.
		''' </summary>
		public shared function CreateCollection( byval sourceList as DataObjectV30.Device.UserAuth.CTrackInfoCollection) as DataObjectV62.Device.UserAuth.CTrackInfoCollection
			' The result holds one entry per source item, in source order. ConvertItem returns
			' Nothing for a null item, and that Nothing is passed to Add as it is.
			dim destList as new DataObjectV62.Device.UserAuth.CTrackInfoCollection
			for each sourceItem as DataObjectV30.Device.UserAuth.CTrackInfo in sourceList
				destList.Add(ConvertItem(sourceItem, nothing))
			next
			return destList
		end function

		''' <summary>
		''' Source items flagged Registered, Modified or Deleted are paired in order with
		''' destination entries, from intStartIndex onward, that are flagged Modified or Appended.
		''' For example, take destination entries 0 to 4 with start index 2, where entry 2 is
		''' Modified, entry 3 is Registered and entry 4 is Appended. The slots {2, 4} are collected.
		''' The first qualifying source item is then written into entry 2, the second into entry 4,
		''' and the function returns 2.
		''' </summary>
		public shared function MoveCollection(byval sourceList as DataObjectV30.Device.UserAuth.CTrackInfoCollection, byref destList as DataObjectV62.Device.UserAuth.CTrackInfoCollection, byval intStartIndex as integer) as integer
			dim intIndex as integer, intCount as integer
			dim intNewIndexes() as integer = nothing
			intCount = 0
			dim intNext as integer = 0
			with destList
				' A start index past the last entry, which includes an empty list, changes nothing
				' and returns 0.
				if ( intStartIndex <= .Count - 1 ) then
					for intIndex = intStartIndex to .Count - 1
						select case .Item(intIndex).EditFlag
							case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended
								' The array grows by one element per match, so it lists the target
								' positions in ascending order.
								redim preserve intNewIndexes(intCount)
								intNewIndexes(intCount) = intIndex
								intCount += 1
							case else
								continue for
						end select
					next
					
					if ( intCount > 0 ) then
						for each sourceItem as DataObjectV30.Device.UserAuth.CTrackInfo in sourceList
							select case sourceItem.EditFlag
								case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
									' Converting stops once every collected slot is filled, and
									' any further qualifying source items are ignored. If fewer
									' source items qualify than there are slots, the remaining
									' slots keep their old contents.
									if ( intNext >= intCount ) then exit for
									' The existing entry is filled in place, so the return value
									' is not needed. This also replaces the entry's EditFlag with
									' the mapped source flag.
									ConvertItem(sourceItem, .Item(intNewIndexes(intNext)))
									intNext += 1
								case else
							end select
						next
					end if
				end if
			end with
			' The result is the number of entries overwritten, from 0 to intCount.
			return intNext
		end function

		''' <summary>
		''' A null source returns Nothing and leaves dest untouched. Otherwise dest, or a new object
		''' when dest is Nothing, is filled and returned.
		''' </summary>
		public shared function ConvertItem(byval source as DataObjectV30.Device.UserAuth.CTrackInfo, byval dest as DataObjectV62.Device.UserAuth.CTrackInfo) as DataObjectV62.Device.UserAuth.CTrackInfo
			if ( source is nothing ) then
				return nothing
			end if
			if ( dest is nothing ) then dest = new DataObjectV62.Device.UserAuth.CTrackInfo
			with dest

				' Passing Nothing makes ConvertTrackSetting allocate a new setting, so any setting
				' already on dest is discarded.
				.TrackSetting = ConvertTrackSetting(source.TrackSetting, nothing)

				' When the source has no counter, dest keeps whatever TrackCounter it already had.
				if ( source.TrackCounter IsNot nothing ) then
					.TrackCounter = new DataObjectV62.Device.UserAuth.Parameter.CTrackCounter
					with .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType
						dim intIndex as integer = 0
						' Each of the five lists is created new and filled in source order, so
						' earlier counts on dest are dropped.
						.TotalCounterList = new DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection
						for intIndex = 0 to source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add( ConvertTypeCounter(source.TrackCounter.TotalCounterList(intIndex), nothing) )
						next
						.CopyCounterList = new DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection
						for intIndex = 0 to source.TrackCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add( ConvertTypeCounter(source.TrackCounter.CopyCounterList(intIndex), nothing) )
						next
						.PrintCounterList = new DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection
						for intIndex = 0 to source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add( ConvertTypeCounter(source.TrackCounter.PrintCounterList(intIndex), nothing) )
						next
						.ScanFaxCounterList = new DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection
						for intIndex = 0 to source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add( ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intIndex), nothing) )
						next
						.TotalSizeCounterList = new DataObjectV62.Device.UserAuth.Parameter.CSizeCounterCollection
						for intIndex = 0 to source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add( ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intIndex), nothing) )
						next
					end with
				end if

				.EditFlag = Common.CCommon.GetEditFlag( source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			end with
			return dest
		end function

		''' <summary>
		''' Source and its nested TotalPrint, BwPrint, ColorPrint, ColorSend and BoxNumberLimit are
		''' read without null checks. The nested objects of dest are written through With without
		''' being created here, so they must already exist.
		''' </summary>
		public shared function ConvertTrackSetting(byval source as DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, byref dest as DataObjectV62.Device.UserAuth.Parameter.CTrackSetting) as DataObjectV62.Device.UserAuth.Parameter.CTrackSetting
			if ( dest is nothing ) then dest = new DataObjectV62.Device.UserAuth.Parameter.CTrackSetting
			with dest
				.TrackID = source.TrackID
				.TrackType = source.TrackType
				.TrackName = source.TrackName
				.TrackInfo = source.TrackInfo
				.EnableTrackPassword = source.EnableTrackPassword
				.TrackPassword = source.TrackPassword
				with .TotalPrint
					.Limit = source.TotalPrint.Limit
					.IsLimitOn = source.TotalPrint.IsLimitOn
				End With
				with .BwPrint
					.IsLimitOn = source.BwPrint.IsLimitOn
					.IsPrint = source.BwPrint.IsPrint
					.Limit  =source.BwPrint.Limit
				end with
				with .ColorPrint
					.IsLimitOn = source.ColorPrint.IsLimitOn
					.IsPrint = source.ColorPrint.IsPrint
					.Limit = source.ColorPrint.Limit
				end with
				with .ColorSend
					.IsSend = source.ColorSend.IsSend
				end with

				with .BoxNumberLimit
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn
					.Limit = source.BoxNumberLimit.Limit
					.LimitOn = source.BoxNumberLimit.LimitOn
					.LimitValue = source.BoxNumberLimit.LimitValue
				end with

				with .FunctionLimit
					' Copy, print-send and print get "All" whenever colour printing is allowed,
					' "BlackOnly" when only black-and-white printing is allowed, and "Off" when
					' neither is. For example, ColorPrint.IsPrint False with BwPrint.IsPrint True
					' gives "BlackOnly".
					if ( source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint ) then
						.EnableCopy2 = "All"
						.EnablePrintSend2 = "All"
						.EnablePrint2 = "All"
					elseif ( source.ColorPrint.IsPrint = false AndAlso source.BwPrint.IsPrint ) then
						.EnableCopy2 = "BlackOnly"
						.EnablePrintSend2 = "BlackOnly"
						.EnablePrint2 = "BlackOnly"
					elseif ( source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint = false ) then
						.EnableCopy2 = "All"
						.EnablePrintSend2 = "All"
						.EnablePrint2 = "All"
					else
						.EnableCopy2 = "Off"
						.EnablePrintSend2 = "Off"
						.EnablePrint2 = "Off"
					end if

					' Fax send and scan are never "Off". Without colour sending they become
					' "BlackOnly".
					if ( source.ColorSend.IsSend ) then
						.EnableFaxSend2 = "All"
						.EnableScan2 = "All"
					else
						.EnableFaxSend2 = "BlackOnly"
						.EnableScan2 = "BlackOnly"
					end if
				end with

				' Both custom patterns are disabled whatever the source holds.
				with .CopyCustomPattern
					.IsEnable = false
				end with
				with .ScanCustomPattern
					.IsEnable = false
				end with
			end with
			return dest
		end function

		''' <summary>
		''' Because dest is ByRef, a caller that passes a Nothing variable gets the new object in
		''' that variable as well as in the return value.
		''' </summary>
		public shared function ConvertTypeCounter(byval source as DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, byref dest as DataObjectV62.Device.UserAuth.Parameter.CTypeCounter) as DataObjectV62.Device.UserAuth.Parameter.CTypeCounter
			if ( dest is nothing ) then dest = new DataObjectV62.Device.UserAuth.Parameter.CTypeCounter
			with dest
				.CounterType = source.CounterType
				.Count = source.Count
			end with
			return dest
		end function
		public shared function ConvertSizeCounter(byval source as DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, byref dest as DataObjectV62.Device.UserAuth.Parameter.CSizeCounter) as DataObjectV62.Device.UserAuth.Parameter.CSizeCounter
			if ( dest is nothing ) then dest = new DataObjectV62.Device.UserAuth.Parameter.CSizeCounter
			with dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			end with
			return dest
		end function
#End Region
	End Class
End namespace
