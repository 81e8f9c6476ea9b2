' Converts v2 user-authentication settings and Active Directory domain info to v3.DataObjectV30
' types. Each method calls the V20toV23 converter with a Nothing V2.3 target and keeps its return
' value. It then hands that value and the caller's dest to the V23toV30 converter in
' v4.DataConvertV42, returning what that stage returns.
Imports System.Collections.Generic

Namespace V20toV30.UserAuth
    Public Class CAuthSetting

#Region "Convert Item"
        Public Shared Function ConvertItem( _
         ByVal source As v2.DataObject.Device.UserAuth.CAuthSetting, _
         ByRef dest As v3.DataObjectV30.Device.UserAuth.CAuthSetting) _
         As v3.DataObjectV30.Device.UserAuth.CAuthSetting

            Dim objSource As v2.DataObject.Device.UserAuth.CAuthSetting = source
            Dim objTarget As v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing

            Dim objSourceV23 As v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
            Dim objTargetV23 As v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing

            ' objSourceV23 is Nothing and is passed as the first stage's target. Only the returned
            ' objTargetV23 is used afterwards.
            objTargetV23 = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(objSource, objSourceV23)

            objTarget = v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(objTargetV23, dest)

            Return objTarget
        End Function
#End Region

#Region "Convert List"
        ''' <summary>
        ''' Converts a single CActiveDirectoryDomainInfo object, not a collection, with dest passed
        ''' by reference through to the second stage.
        ''' </summary>
        Public Shared Function ConvertList( _
         ByVal source As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
         ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
         As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim objSource As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = source
            Dim objTarget As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing

            Dim objSourceV23 As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            Dim objTargetV23 As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing

            ' The intermediate target again starts as Nothing, so the second stage depends on what
            ' the first stage returns.
            objTargetV23 = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(objSource, objSourceV23)

            objTarget = v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(objTargetV23, dest)

            Return objTarget
        End Function
#End Region

    End Class
End Namespace
