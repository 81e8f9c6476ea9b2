Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV5211

Namespace v5211toV40.Address
	''' <summary>
	''' Converts dial groups. Only the group number, name, send group, member list, model and edit
	''' flag are copied, and every other field keeps its SetDefault value.
	''' </summary>
	Public Class CGroupAbbr

#Region "Convert(source As CGroupAbbrCollection()) As CGroupAbbrCollection"
		''' <summary>
		''' This function creates the destination object list.
		''' </summary>
		''' <returns>Returns the created object. </returns>
		''' <remarks>The destination object list. </remarks>
		Public Shared Function Convert(ByVal sourceList As DataObjectV5211.Device.Address.CGroupAbbrCollection) As DataObjectV40.Device.Address.CGroupAbbrCollection
			Dim destList As New DataObjectV40.Device.Address.CGroupAbbrCollection

			For Each source As DataObjectV5211.Device.Address.CGroupAbbr In sourceList
				destList.Add(Convert(source))
			Next
			Return destList
		End Function
#End Region

#Region "Convert(source As CGroupAbbr) As CGroupAbbr"
		''' <summary>
		''' This function creates the destination object.
		''' </summary>
		''' <param name="source">The source object.</param>
		''' <returns>Returns the created object. </returns>
		''' <remarks>The destination object. </remarks>
        Public Shared Function Convert(ByVal source As DataObjectV5211.Device.Address.CGroupAbbr) As DataObjectV40.Device.Address.CGroupAbbr
            Dim dest As DataObjectV40.Device.Address.CGroupAbbr = New DataObjectV40.Device.Address.CGroupAbbr()

            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' The member list is replaced with a new one, so default members never mix with the
            ' copied ones.
            dest.AbbrNoList = New DataObjectV40.Device.Address.Parameter.CAbbrNoList()

            ' Members are copied in source order and duplicates are kept. An empty source list
            ' gives an empty member list.
            For Each list As String In source.AbbrNoList
                dest.AbbrNoList.Add(list)
            Next

            dest.Model = source.Model

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
#End Region
	End Class
End Namespace
