' Converts v2.0 user-authentication settings and Active Directory domain info to v3.0 in two hops.
' The first hop goes through the v2.3 converters and the second through the V23toV30 converters,
' so no field mapping lives here. Both methods keep the same order, and the v2.3 object exists
' only between the two calls.
Imports _prevObj_ = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting
Imports _prev23_ = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting
Imports _currObj_ = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
Imports _prevObj_ParamADDomain_ = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
Imports _prev23_ParamADDomain_ = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
Imports _currObj_ParamADDomain_ = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo


Namespace V20toV30.UserAuth
Public Class CAuthSetting

    Public Shared Function ConvertItem(ByVal source As _prevObj_ _
        , ByRef dest As _currObj_ _
        ) As _currObj_

        'step1.convert prevObj to prev23 object
        Dim obj_prev23 As _prev23_ = Nothing
        ' The v2.3 object comes from the return value. The local starts as Nothing and is only
        ' handed over as the destination slot.
        obj_prev23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, obj_prev23)

        'step2.convert prev23 to currObj object
        Return V23toV30.UserAuth.CAuthSetting.ConvertItem(obj_prev23, dest)

    End Function

    ''' <summary>
    ''' Despite its name, this converts a single CActiveDirectoryDomainInfo object, not a
    ''' collection, with the same two hops as ConvertItem.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As _prevObj_ParamADDomain_ _
        , ByRef dest As _currObj_ParamADDomain_ _
        ) As _currObj_ParamADDomain_

        'step1.convert prevObj to prev23 object
        Dim listObj_prev23 As _prev23_ParamADDomain_ = Nothing
        listObj_prev23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, listObj_prev23)

        'step2.convert prev23 to currObj object
        Return V23toV30.UserAuth.CAuthSetting.ConvertList(listObj_prev23, dest)

    End Function

End Class
End Namespace
