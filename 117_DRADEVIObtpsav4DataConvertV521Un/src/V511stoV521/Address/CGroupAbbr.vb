Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V511stoV521.Common

Namespace V511stoV521.Address
    ''' <summary>
    ''' Converts address groups from the V511s model to the V521 model. Each field is copied
    ''' explicitly instead of by reflection.
    ''' </summary>
    Public Class CGroupAbbr
		''' <summary>
		''' Convert to CGroupAbbrCollection
		''' </summary>
		''' <param name="sourceList">CGroupAbbrCollection</param>
		''' <returns>CGroupAbbrCollection</returns>
		''' <remarks></remarks>
		Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbrCollection

			Dim DestCollection As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbrCollection
			Dim item As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CGroupAbbr
			For Each item In sourceList
				DestCollection.Add(CGroupAbbr.Convert(item))
			Next
			Return DestCollection

		End Function

		''' <summary>
		''' Convert to CGroupAbbr
		''' </summary>
		''' <param name="source">CGroupAbbr</param>
		''' <returns>CGroupAbbr</returns>
		''' <remarks></remarks>
		Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbr
			Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbr
			dest.SetDefault(True)

			dest.GroupAbbrNo = source.GroupAbbrNo
			dest.Name = source.Name
			dest.SendGroup = source.SendGroup
			' A new list is created, so the result never shares the source's list. Numbers are
			' appended in source order and duplicates are kept.
			dest.AbbrNoList = New DataObjectV521.Device.Address.Parameter.CAbbrNoList
			Dim list As String
			For Each list In source.AbbrNoList
				dest.AbbrNoList.Add(list)
			Next

			dest.Model = source.Model

			'相手側にEditFlagを変換
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

			Return dest

		End Function
	End Class
End Namespace
