Namespace V322toV30.Address
''' <summary>
''' Lớp chuyển đổi dữ liệu ProgramKey giữa phiên bản V322 với V30
''' </summary>
    Public Class CProgramKey

        ''' <summary>
        ''' Chuyển đổi bảng ProgramKey giữa phiên bản V322 và V30
        ''' </summary>
        ''' <param name="sourceList">Bảng ProgramKey phiên bản V322</param>
        ''' <returns>Bảng ProgramKey phiên bản V30</returns>
        Public Shared Function Convert(ByVal sourceList As v4.DataObjectV322.Device.Address.CProgramKeyCollection) As v3.DataObjectV30.Device.Address.CProgramKeyCollection
            Dim _data40 As New v4.DataObjectV40.Device.Address.CProgramKeyCollection
            ' Program keys have no direct mapping. The list goes V322 to V40 and then V40 to V30.
            _data40 = V322toV40.Address.CProgramKey.Convert(sourceList)
            Dim _ReturnValue As v3.DataObjectV30.Device.Address.CProgramKeyCollection = V40toV30.Address.CProgramKey.Convert(_data40)
            Return _ReturnValue
        End Function
        ''' <summary>
        ''' Chuyển đổi dữ liệu ProgramKey giữa phiên bản V322 và V30
        ''' </summary>
        ''' <param name="source">ProgramKey phiên bản V322</param>
        ''' <returns>ProgramKey phiên bản V30</returns>
        Public Shared Function Convert(ByVal source As v4.DataObjectV322.Device.Address.CProgramKey) As v3.DataObjectV30.Device.Address.CProgramKey
            ' A single key takes the same two hops. There is no Nothing check here, so a Nothing
            ' source is left to the V40 converters.
            Dim _data40 As v4.DataObjectV40.Device.Address.CProgramKey = V322toV40.Address.CProgramKey.Convert(source)
            Dim _ReturnValue As v3.DataObjectV30.Device.Address.CProgramKey = V40toV30.Address.CProgramKey.Convert(_data40)
            Return _ReturnValue
        End Function
    End Class
End Namespace
