' Converts V23 IP filtering settings and filtering address ranges to V53 by chaining the
' V23-to-V30 converter into the V30-to-V53 converter. ConvertItem runs the first stage with a
' Nothing destination and passes the caller's dest only to the second stage. An object the caller
' supplies is therefore handled by the V30-to-V53 step alone.
Namespace V23toV53.Admin
    ''' <summary>
    ''' CIPFitltering class
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering
        ''' <summary>
        ''' Object convert
        ''' </summary>
        ''' <param name="source">source object</param>
        ''' <param name="dest">dest object</param>
        ''' <returns>object dest</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering

            Dim sourceObj As v23.Device.AdminSetting.Network.CIPFiltering
            Dim destObj As v30.Device.AdminSetting.Network.CIPFiltering
            Dim objectnull As v30.Device.AdminSetting.Network.CIPFiltering = Nothing

            sourceObj = source

            ' The returned V30 object, not the Nothing passed in, is the input of the second
            ' stage.
            destObj = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(sourceObj, objectnull)

            objectnull = Nothing

            Return v4.DataConvertV63.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertItem(destObj, dest)

        End Function
        ''' <summary>
        ''' Convert List
        ''' </summary>
        ''' <param name="source">source object</param>
        ''' <returns>dest object</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Holds the V30 address range produced from source; the V53 range is built from this
            ' object, never from source directly.
            Dim objNew As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            'init object
            objNew = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)

            Return v4.DataConvertV63.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertList(objNew)

        End Function
    End Class
End Namespace
