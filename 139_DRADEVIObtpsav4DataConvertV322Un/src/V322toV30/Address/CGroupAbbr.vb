Namespace V322toV30.Address
''' <summary>
''' Lớp chuyển đổi dữ liệu GroupAbbr giữa phiên bản V322 với V30
''' </summary>
    Public Class CGroupAbbr

        ''' <summary>
        ''' Chuyển đổi bảng GroupAbbr giữa phiên bản V322 và V30
        ''' </summary>
        ''' <param name="sourceList">Bảng GroupAbbr phiên bản V322</param>
        ''' <returns>Bảng GroupAbbr phiên bản V30</returns>
        Public Shared Function Convert(ByVal sourceList As v4.DataObjectV322.Device.Address.CGroupAbbrCollection) As v3.DataObjectV30.Device.Address.CGroupAbbrCollection
            Dim _data40 As New v4.DataObjectV40.Device.Address.CGroupAbbrCollection
            ' Group abbreviations have no direct mapping. The list goes V322 to V40 and then V40
            ' to V30.
            _data40 = V322toV40.Address.CGroupAbbr.Convert(sourceList)
            Dim _ReturnValue As v3.DataObjectV30.Device.Address.CGroupAbbrCollection = V40toV30.Address.CGroupAbbr.Convert(_data40)
            Return _ReturnValue
        End Function
        ''' <summary>
        ''' Chuyển đổi dữ liệu GroupAbbr giữa phiên bản V322 và V30
        ''' </summary>
        ''' <param name="source">GroupAbbr phiên bản V322</param>
        ''' <returns>GroupAbbr phiên bản V30</returns>
        Public Shared Function Convert(ByVal source As v4.DataObjectV322.Device.Address.CGroupAbbr) As v3.DataObjectV30.Device.Address.CGroupAbbr
            ' A single item takes the same two hops. There is no Nothing check here, so a Nothing
            ' source is left to the V40 converters.
            Dim _data40 As v4.DataObjectV40.Device.Address.CGroupAbbr = V322toV40.Address.CGroupAbbr.Convert(source)
            Dim _ReturnValue As v3.DataObjectV30.Device.Address.CGroupAbbr = V40toV30.Address.CGroupAbbr.Convert(_data40)
            Return _ReturnValue
        End Function
    End Class
End Namespace
