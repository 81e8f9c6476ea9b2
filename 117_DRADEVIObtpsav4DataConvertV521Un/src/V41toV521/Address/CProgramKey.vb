Namespace V41toV521.Address

    ''' <summary>
    ''' CProgramKey
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CProgramKey
        ''' <summary>
        ''' Convert data from source collection to destination collection.
        ''' </summary>
        ''' <param name="sourceList">Collection of source data</param>
        ''' <returns>Collection of destination data</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKeyCollection
            ' Every entry is converted. An empty source gives an empty collection.
            Dim _destList As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKeyCollection
            Dim _item As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CProgramKey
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
        Public Overloads Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKey
            Dim _obj As Object
            ' Defaults are applied, then Transfer writes over them, then EditFlag is mapped last
            ' so it is the final value. Any property Transfer leaves alone keeps its default.
            Dim _dest As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKey
            'Create Default Item
            _dest.SetDefault(True)
            'Convert same property
            _obj = _dest
            ' _obj refers to the same instance as _dest. If Transfer assigned a different object
            ' to _obj, _dest would not see it.
            CTransferByReflection.Transfer(source, _obj)
            'Convert else
            _dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V41toV521.Common.CCommon.GetEditFlag(source.EditFlag)
            Return _dest
        End Function
    End Class

End Namespace
