' Converts user authentication settings and Active Directory domain information from V20 to V50
' through both intermediate models. The V20-to-V23 converter runs first, then the V23-to-V30
' converter from the V30 library, then the V30-to-V50 converter from this library. The two
' intermediates are local and built without a destination, so the caller's dest is touched only by
' the last stage. Any value the earlier steps drop cannot reappear in the V50 result.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter

Namespace V20toV50.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' Convert Data
        ''' </summary>
        ''' <param name="source">data to convert</param>
        ''' <param name="dest">Data after converting</param>
        ''' <returns>Data after converting</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting
            Dim sourceV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting = source
            ' The V23 settings are created with no destination and depend only on the source.
            Dim V23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(sourceV20, Nothing)
            ' Converting V23 to V30 uses the V30 library, not this one, and again passes Nothing
            ' as the destination.
            Dim V30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(V23, Nothing)
            ' dest is given only to the V50 stage, and its return value is this method's result.
            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertItem(V30, dest)
        End Function

        ''' <summary>
        ''' Convert V50 Active Directory Domain Info
        ''' </summary>
        ''' <param name="source">data to convert</param>
        ''' <param name="dest">Data after converting</param>
        ''' <returns>V50 Active Directory Domain Info</returns>
        Public Shared Function ConvertList(ByVal source As CActiveDirectoryDomainInfo,
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim sourceV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = source
            ' The domain info goes through the same chain as ConvertItem, beginning with V20 to
            ' V23 and no destination.
            Dim V23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(sourceV20, Nothing)
            ' The V30 domain info is an intermediate that lives only for this call.
            Dim V30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(V23, Nothing)
            ' The caller's dest is used only in this final V30-to-V50 conversion.
            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertList(V30, dest)
        End Function

    End Class
End Namespace
