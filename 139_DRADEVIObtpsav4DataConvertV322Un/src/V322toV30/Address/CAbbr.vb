Namespace V322toV30.Address
''' <summary>
''' Lớp chuyển đổi dữ liệu Abbr giữa phiên bản V322 với V30
''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' Tạo bảng chuyển đổi dữ liệu Abbr giữa phiên bản V322 và V30
        ''' </summary>
        ''' <param name="sourceList">Bảng Abbr phiên bản V322</param>
        ''' <returns>Bảng Abbr phiên bản V30</returns>
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV322.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection
            ' This path goes through V40, while Convert below maps V322 straight to V30 without
            ' V40. DataDataToV30 uses this path.
            Dim _data40 As v4.DataObjectV40.Device.Address.CAbbrCollection = V322toV40.Address.CAbbr.CreateCollection(sourceList)
            Dim _ReturnValue As v3.DataObjectV30.Device.Address.CAbbrCollection = V40toV30.Address.CAbbr.CreateCollection(_data40)
            Return _ReturnValue
        End Function
        ''' <summary>
        ''' Chuyển đổi bảng Abbr giữa phiên bản V322 và V30
        ''' </summary>
        ''' <param name="sourceList">Bảng Abbr phiên bản V322</param>
        ''' <param name="destList">Bảng Abbr phiên bản V30</param>
        ''' <param name="intStartIndex">Vị trí Abbr được chuyển sang</param>
        ''' <returns>Số lần chuyển</returns>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV322.Device.Address.CAbbrCollection, ByRef destList As v3.DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' The full source list is converted to V40 first. Placement from intStartIndex and the
            ' returned count come from V40toV30.MoveCollection.
            Dim _data40 As v4.DataObjectV40.Device.Address.CAbbrCollection = V322toV40.Address.CAbbr.CreateCollection(sourceList)
            Dim _ReturnValue As Integer = V40toV30.Address.CAbbr.MoveCollection(_data40, destList, intStartIndex)
            Return _ReturnValue
        End Function
        ''' <summary>
        ''' Chuyển đổi dữ liệu Abbr giữa phiên bản V322 và V30
        ''' </summary>
        ''' <param name="source">Abbr phiên bản V322</param>
        ''' <param name="dest">Abbr phiên bản V30</param>
        ''' <returns>Abbr phiên bản V30</returns>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV322.Device.Address.CAbbr, ByRef dest As v3.DataObjectV30.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr
            Dim _source As v4.DataObjectV322.Device.Address.CAbbr = source
            ' The V40 step gets Nothing as its destination. dest is ByRef, so a replacement made
            ' in the second hop reaches the caller.
            Dim _data40 As v4.DataObjectV40.Device.Address.CAbbr = V322toV40.Address.CAbbr.ConvertItem(_source, Nothing)
            Dim _ReturnValue As v3.DataObjectV30.Device.Address.CAbbr = V40toV30.Address.CAbbr.ConvertItem(_data40, dest)
            Return _ReturnValue
        End Function
        ''' <summary>
        ''' Chuyển đổi bảng Abbr giữa phiên bản V322 và V30
        ''' </summary>
        ''' <param name="sourceList">Bảng Abbr phiên bản V322</param>
        ''' <returns>Bảng Abbr phiên bản V30</returns>
        Public Shared Function Convert(ByVal sourceList As v4.DataObjectV322.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection
            Dim _ReturnValue As New v3.DataObjectV30.Device.Address.CAbbrCollection
            Dim _item As v4.DataObjectV322.Device.Address.CAbbr
            ' Each source item produces exactly one output item. An empty list gives an empty
            ' collection, and Nothing throws.
            For Each _item In sourceList
                _ReturnValue.Add(Convert(_item))
            Next
            Return _ReturnValue
        End Function
        ''' <summary>
        ''' Chuyển đổi dữ liệu Abbr giữa phiên bản V322 và V30
        ''' </summary>
        ''' <param name="source">Abbr phiên bản V322</param>
        ''' <returns>Abbr phiên bản V30</returns>
        Public Shared Function Convert(ByVal source As v4.DataObjectV322.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr
            Dim _target As Object
            Dim _ReturnValue As New v3.DataObjectV30.Device.Address.CAbbr
            ' Defaults go in first, and the transfer and the EditFlag line that follow write over
            ' them.
            _ReturnValue.SetDefault(True)
            _target = _ReturnValue
            CTransferByReflection.Transfer(source, _target)
            ' EditFlag is set after the transfer, so the value from GetEditFlag is the one kept
            ' whatever the transfer wrote there.
            _ReturnValue.EditFlag = V322toV30.Common.CCommon.GetEditFlag(source.EditFlag)
            Return _ReturnValue
        End Function
    End Class
End Namespace
