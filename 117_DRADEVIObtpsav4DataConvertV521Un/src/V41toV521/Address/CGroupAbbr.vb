Namespace V41toV521.Address

    ''' <summary>
    ''' CGroupAbbr
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CGroupAbbr
        ''' <summary>
        ''' Convert data from source collection to destination collection.
        ''' </summary>
        ''' <param name="sourceList">Collection of source data</param>
        ''' <returns>Collection of destination data</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbrCollection
            ' Converts every group entry; there is no send mode filter here. An empty source gives
            ' an empty collection.
            Dim _destList As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbrCollection
            Dim _item As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CGroupAbbr
            For Each _item In sourceList
                _destList.Add(Convert(_item))
            Next
            Return _destList
        End Function

        ''' <summary>
        ''' Convert data from source item to destination item.
        ''' </summary>
        ''' <param name="source">Item of source data</param>
        ''' <returns>Item of destination data</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbr
            ' Defaults are applied first, and the members set below then overwrite them.
            Dim _dest As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbr
            'Create Default Item
            _dest.SetDefault(True)
            With _dest
                .GroupAbbrNo = source.GroupAbbrNo
                .Name = source.Name
                .SendGroup = source.SendGroup()
                ' A new list replaces whatever SetDefault put there. The target therefore holds
                ' exactly the source's numbers, in source order, and shares no list object with
                ' the source.
                .AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.Parameter.CAbbrNoList
                '>>> Abbr No List Item >>>
                Dim _item As String
                For Each _item In source.AbbrNoList
                    .AbbrNoList.Add(_item)
                Next
                '<<< Abbr No List Item <<<
                .Model = source.Model()
                'Convert else
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V41toV521.Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            Return _dest
        End Function
    End Class

End Namespace
