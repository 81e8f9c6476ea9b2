' Converts v2 authentication settings and Active Directory domain info to the V322 model by
' chaining three converters: v2 to V23, V23 to V40 in DataConvertV42, then V40 to V322. The
' intermediates are locals named by version, and only the last stage receives the caller's dest.
' Both methods are shared and keep no state.
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V23toV40
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23

Namespace V20toV322.UserAuth
    Public Class CAuthSetting
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting
            Dim objDestV322 As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting
            Dim objDestV40 As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting
            Dim objDestV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting

            ' Passing Nothing here means the V23 stage gets no caller object; the caller's dest is
            ' kept for the V40-to-V322 stage below.
            objDestV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, CType(Nothing, DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting))
            objDestV40 = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV40.UserAuth.CAuthSetting.ConvertItem(objDestV23, CType(Nothing, DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting))
            objDestV322 = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V40toV322.UserAuth.CAuthSetting.ConvertItem(objDestV40, dest)

            Return objDestV322
        End Function

        ''' <summary>
        ''' Unlike the ConvertList methods of the Admin converters, this one takes a ByRef dest, and
        ''' like ConvertItem it passes Nothing to the first two stages.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim objDestV322 As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim objDestV40 As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim objDestV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            objDestV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, CType(Nothing, DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo))
            objDestV40 = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV40.UserAuth.CAuthSetting.ConvertList(objDestV23, CType(Nothing, DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo))
            ' The return value comes from this last stage. Because dest is handed over ByRef, this
            ' stage may also update the caller's variable.
            objDestV322 = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V40toV322.UserAuth.CAuthSetting.ConvertList(objDestV40, dest)

            Return objDestV322
        End Function
    End Class
End Namespace
