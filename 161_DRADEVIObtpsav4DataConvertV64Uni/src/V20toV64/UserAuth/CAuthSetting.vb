' Converts user-authentication settings and Active Directory domain info from the v2 objects to
' V64 by chaining the V20toV23, V23toV30 and V30toV64 converters. Each stage consumes the previous
' stage's return value. The intermediate ByRef slots start as Nothing and are not read afterwards,
' and only the final stage receives the caller's dest.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V20toV64.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' IsMonochrome is used only by the V30toV64 stage; the earlier stages do not take it.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObject.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV64.Device.UserAuth.CAuthSetting, ByVal IsMonochrome As Boolean) As DataObjectV64.Device.UserAuth.CAuthSetting
            Dim _Source As DataObject.Device.UserAuth.CAuthSetting = source
            Dim _DestV30 As DataObjectV30.Device.UserAuth.CAuthSetting
            Dim _Destv23 As DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
            Dim _dest As DataObjectV23.Device.UserAuth.CAuthSetting = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(_Source, _Destv23)

            Dim _temp As DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            _DestV30 = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(_dest, _temp)

            Return DataConvertV64.UnityToUnity.V30toV64.UserAuth.CAuthSetting.ConvertItem(_DestV30, dest, IsMonochrome)
        End Function
        ''' <summary>
        ''' Takes a single domain-info object, not a collection, and runs it through the same three
        ''' stages as ConvertItem, ending in each version's CAuthSetting.ConvertList.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim _Source As DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = source
            Dim _DestV30 As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim _Destv23 As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            Dim _dest As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(_Source, _Destv23)
            Dim _temp As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            _DestV30 = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(_dest, _temp)
            Return DataConvertV64.UnityToUnity.V30toV64.UserAuth.CAuthSetting.ConvertList(_DestV30, dest)
        End Function
    End Class
End Namespace
