' Converts V20 IP filtering settings and filtering address ranges to the V52 model by chaining the
' V20toV23, V23toV30 and V30tov52 converters, innermost first. ConvertItem forwards the caller's
' destination to the last stage only; ConvertList takes no destination at all.
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Network.Parameter

Namespace V20tov52.Admin
    ''' <summary>
    '''   IPFilteringクラスの変換を行います
    ''' </summary>
    Public Class CIPFiltering
        ''' <summary>
        ''' データオブジェクトの複製を作成する
        ''' </summary>
        ''' <param name="source">複製もとのオブジェクト(V20)</param>
        ''' <returns>複製したオブジェクト(V52)</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV52.Device.AdminSetting.Network.CIPFiltering) As DataObjectV52.Device.AdminSetting.Network.CIPFiltering
            Dim retVal As DataObjectV52.Device.AdminSetting.Network.CIPFiltering = Nothing
            ' The V30 intermediate is built with Nothing as the destination at both inner stages,
            ' so only the final stage can use the caller's dest.
            Dim source30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing)
            ' dest is forwarded as is to the V30tov52 stage, the only one that receives it, and
            ' that stage's result becomes the return value.
            retVal = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30tov52.Admin.CIPFiltering.ConvertItem(source30, dest)
            Return retVal
        End Function

        ''' <summary>
        ''' データオブジェクトの複製を作成する
        ''' </summary>
        ''' <param name="source">複製もとのオブジェクト(V20)</param>
        ''' <returns>複製したオブジェクト(V52)</returns>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As CFilteringAddressRange
            ' Each ConvertList stage's returned range becomes the next stage's input, and the
            ' V30tov52 result is returned.
            Return DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30tov52.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)))
        End Function
    End Class
End Namespace
