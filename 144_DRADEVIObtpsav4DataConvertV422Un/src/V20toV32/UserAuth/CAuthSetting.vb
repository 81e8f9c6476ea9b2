' Converts version 2.0 user-authentication settings and Active Directory domain info into their
' version 3.2 forms by chaining three existing converters: V20toV23, then V23toV30, then V30toV32.
' Each stage's output type is the next stage's input type, so the order cannot change. Only the
' final stage sees the caller's dest. Every name is fully qualified because CAuthSetting exists in
' several imported namespaces as well as being this class, so a bare name would be ambiguous.
Option Explicit On 
Option Strict On

Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV32.UserAuth


Namespace V20toV32.UserAuth
    Public Class CAuthSetting
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, _
                                                ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting
            ' The two inner stages get their own Nothing-initialised locals rather than dest,
            ' since a V32 object cannot stand in for a V23 or V30 one. The V30 intermediate is
            ' kept in tmp and handed with dest to the last stage, and that stage's result is
            ' returned unchanged.
            Dim tmp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
            Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
            Dim destV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            tmp = _
             DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, destV23), destV30)

            Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV32.UserAuth.CAuthSetting.ConvertItem(tmp, dest)
        End Function


        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                            ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' This is the same three-stage chain as ConvertItem, applied to
            ' CActiveDirectoryDomainInfo from the Parameter namespaces through each stage's
            ' CAuthSetting.ConvertList.
            Dim tmp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            Dim destV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            tmp = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, destV23), destV30)

            Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV32.UserAuth.CAuthSetting.ConvertList(tmp, dest)
        End Function


    End Class
End Namespace
