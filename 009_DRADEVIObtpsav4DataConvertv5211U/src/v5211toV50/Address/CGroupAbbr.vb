' Converts group address entries from the v5211 data objects into their v50 form. The collection
' overload walks the source list in order and hands each entry to the item overload, so the result
' has the same count and order as the input. The item overload starts from a defaulted v50 object,
' copies the group number, name, send group, model and every member number, and then maps the edit
' flag through the shared helper.
Namespace v5211toV50.Address
Public Class CGroupAbbr

#Region "Convert Collection"
    ''' <summary>
    ''' Convert Collection
    ''' </summary>
    ''' <param name="sourceList">Original value</param>
    ''' <returns>List</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbrCollection
        Dim newValue As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbrCollection = _
            New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbrCollection
        For Each element As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CGroupAbbr In sourceList
            newValue.Add(Convert(element))
        Next

        Return newValue
    End Function
    ''' <summary>
    ''' Convert Item
    ''' </summary>
    ''' <param name="source">Original item</param>
    ''' <returns>Item</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CGroupAbbr) _
                                As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbr

        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbr
        ' Defaults are applied first, so any v50 property that is not copied below keeps its
        ' default value.
        dest.SetDefault(True)

        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup
        ' A new list is built and each member number string is added in source order; an empty
        ' source list gives an empty list.
        dest.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.Parameter.CAbbrNoList
        For Each element As String In source.AbbrNoList
            dest.AbbrNoList.Add(element)
        Next
        dest.Model = source.Model

        '2005.06.04"EditFlag"is commonized.<--
        dest.EditFlag = DataConvertv5211.UnityToUnity.v5211toV50.Common.CCommon.GetEditFlag(source.EditFlag)
        '2005.06.04"EditFlag"is commonized.-->

        Return dest
    End Function

#End Region

End Class
End Namespace
