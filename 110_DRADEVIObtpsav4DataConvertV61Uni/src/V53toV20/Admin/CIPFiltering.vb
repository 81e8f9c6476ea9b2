' Converts IP filtering settings and filtering address range lists from version 53 to version 20
' by chaining the V53 to V30, V30 to V23 and V23 to V20 converters in that order, so no field
' mapping happens in this class.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin

Namespace V53toV20.Admin
''' <summary>
''' IPフィルタリングクラス変換処理
''' </summary>
''' <remarks></remarks>
Public Class CIPFiltering
#Region "関数(Public)"
    ''' <summary>
    ''' 単票変換
    ''' </summary>
    ''' <param name="source">変換元CIPFiltering</param>
    ''' <param name="dest">変換先CIPFiltering</param>
    ''' <returns>変換先CIPFiltering</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Network.CIPFiltering, _
                                       ByRef dest As DataObject.Device.AdminSetting.Network.CIPFiltering) As DataObject.Device.AdminSetting.Network.CIPFiltering
        ' The two intermediate hops are given Nothing, so each creates a fresh V30 or V23 object.
        ' The caller's dest is handed only to the last step, and whatever that step returns is
        ' passed back.
        Return V23toV20.Admin.CIPFiltering.ConvertItem(DataConvertV61.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(DataConvertV61.UnityToUnity.V53toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)
    End Function
    ''' <summary>
    ''' IPフィルタリングリスト変換
    ''' </summary>
    ''' <param name="sourceList">変換元CFilteringAddressRange</param>
    ''' <returns>変換先CFilteringAddressRange</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' The address range goes through the same three hops, but no destination is passed
        ' anywhere, so every hop returns a new object.
        Return V23toV20.Admin.CIPFiltering.ConvertList(DataConvertV61.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(DataConvertV61.UnityToUnity.V53toV30.Admin.CIPFiltering.ConvertList(sourceList)))
    End Function
#End Region

End Class
End Namespace
