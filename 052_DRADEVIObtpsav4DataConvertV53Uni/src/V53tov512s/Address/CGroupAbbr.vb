' Converts group address entries from the V53 data model to V512s by copying each field
' explicitly. The collection overload maps every entry one to one in source order. The item
' overload fills a SetDefault(True) instance and maps EditFlag through Common.CCommon.GetEditFlag.
Imports SrcAddress = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports DestAddress = DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address

Namespace V53tov512s.Address
	''' <summary>
	''' 	グループ宛先をコンバートします。
	''' </summary>
	''' <remarks>
	''' </remarks>
	Public Class CGroupAbbr
		''' <summary>
		''' 	グループ宛先のコレクションをコンバートします。
		''' </summary>
		''' <param name="sourceList">変換元</param>
		''' <returns>変換結果</returns>
		Public Shared Function Convert(ByVal sourceList As SrcAddress.CGroupAbbrCollection) As DestAddress.CGroupAbbrCollection
			Dim destList As New DestAddress.CGroupAbbrCollection()

			For Each source As SrcAddress.CGroupAbbr In sourceList
				destList.Add(Convert(source))
			Next

			Return destList
		End Function

		''' <summary>
		''' 	グループ宛先をコンバートします。
		''' </summary>
		''' <param name="source">変換元</param>
		''' <returns>変換結果</returns>
		Public Shared Function Convert(ByVal source As SrcAddress.CGroupAbbr) As DestAddress.CGroupAbbr
			Dim dest As New DestAddress.CGroupAbbr()
			dest.SetDefault(True)
			dest.GroupAbbrNo = source.GroupAbbrNo
			dest.Name = source.Name
			dest.SendGroup = source.SendGroup
			' A new list is built and filled entry by entry, so dest never shares the source's
			' list object; abbreviation numbers keep their source order, duplicates included.
			dest.AbbrNoList = New DestAddress.Parameter.CAbbrNoList()
			For Each strAbbrNo As String In source.AbbrNoList
				dest.AbbrNoList.Add(strAbbrNo)
			Next
			dest.Model = source.Model
			' ReferLicence is not recreated here, so it must already exist on dest after
			' SetDefault(True); all three of its values are copied unchanged.
			dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
			dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
			dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
			dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

			Return dest
		End Function
	End Class
End Namespace
