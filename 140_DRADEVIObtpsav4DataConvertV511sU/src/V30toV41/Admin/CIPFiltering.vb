' Converts V30 IP filtering settings to the V41 model by forwarding to the CIPFiltering converter
' in the DataConvertV41 library's V30toV41.Admin namespace. ConvertItem handles the whole
' filtering object, with an optional target passed by reference. ConvertList converts one
' CFilteringAddressRange and returns the delegate's V41 object.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter
Namespace V30toV41.Admin
    Public Class CIPFiltering
        Public Sub New()
            MyBase.New()
        End Sub
        ''' <summary>
        ''' アイテムの変換
        ''' </summary>
        ''' <param name="source">変換元 ClassV30</param>
        ''' <param name="dest">変換後 ClassV41</param>
        ''' <returns>変換後 ClassV41</returns>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, _
                                                     ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CIPFiltering
            ' dest is forwarded ByRef, so whatever target the delegate builds or fills reaches the
            ' caller too.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV41.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function

        '''<summary>
        '''CFilteringAddressRangeの変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換後</returns>
        Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Despite its name, this takes a single range object rather than a collection.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV41.Admin.CIPFiltering.ConvertList(source)
        End Function
    End Class
End Namespace
