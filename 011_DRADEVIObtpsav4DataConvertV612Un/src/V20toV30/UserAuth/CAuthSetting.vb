' Converts user authentication settings and Active Directory domain information from the V20 data
' model to V30 in two stages: the V20-to-V23 converter runs first, then the V23-to-V30 converter.
' Both methods have the same shape. The intermediate V23 object exists only inside the call, and
' only the second stage is given the caller's destination.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter

Namespace V20toV30.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' Convert Data
        ''' </summary>
        ''' <param name="source">data to convert</param>
        ''' <param name="dest">Data after converting</param>
        ''' <returns>Data after converting</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
            ' The local only restates the V20 type, so the V23 stage receives the caller's own
            ' source object.
            Dim sourceV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting = source
            ' The V23 stage gets Nothing as its destination, so its result comes only from the
            ' returned object.
            Dim V23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(sourceV20, Nothing)
            ' The caller's dest is handed only to this last stage. What that stage does with the
            ' object, and the object it returns, is this method's result.
            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(V23, dest)
        End Function

        ''' <summary>
        ''' Convert V30 Active Directory Domain Info
        ''' </summary>
        ''' <param name="source">data to convert</param>
        ''' <param name="dest">Data after converting</param>
        ''' <returns>V30 Active Directory Domain Info</returns>
        Public Shared Function ConvertList(ByVal source As CActiveDirectoryDomainInfo,
                                           ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim sourceV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = source
            ' The list path follows the same order: the domain info goes from V20 to V23 with no
            ' destination, and the caller's dest is applied only in the V30 step below.
            Dim V23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(sourceV20, Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(V23, dest)
        End Function

    End Class
End Namespace
