Option Explicit On
Option Strict On
Namespace V20toV322.UserAuth
    ''' <summary>
    ''' CAuthSetting class v322
    ''' </summary>
    ''' <remarks> define CAuthSetting in psa bsd version V322</remarks>
    Public Class CAuthSetting
        ''' <summary>
        ''' Convert an object v20 in to object V322
        ''' </summary>
        ''' <param name="source"> object v20</param>
        ''' <returns>object V322</returns>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV322.Device.UserAuth.CAuthSetting) As v4.DataObjectV322.Device.UserAuth.CAuthSetting
            Dim V23Obj As v2.DataObjectV23.Device.UserAuth.CAuthSetting
            Dim V40Obj As v4.DataObjectV40.Device.UserAuth.CAuthSetting
            ' Both intermediate settings are created fresh. Only the V40 to V322 step receives
            ' dest, and its result is returned without dest being assigned here.
            V23Obj = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
            'V23 -> V40
            V40Obj = v4.DataConvertV345.UnityToUnity.V23toV40.UserAuth.CAuthSetting.ConvertItem(V23Obj, Nothing)
            'V40 -> V322
            Return v4.DataConvertV345.UnityToUnity.V40toV322.UserAuth.CAuthSetting.ConvertItem(V40Obj, dest)

        End Function 'ConvertItem

        ''' <summary>
        ''' convert V20 object to v322 object
        ''' </summary>
        ''' <param name="source">V20 object</param>
        ''' <param name="dest"> v322 object return</param>
        ''' <returns>v322 obj after convert from V20 object</returns>
        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim V23Obj As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim V40Obj As v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Converts a single domain info object along the same V20, V23, V40, V322 path, with
            ' dest passed only to the last step.
            V23Obj = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing)
            V40Obj = v4.DataConvertV345.UnityToUnity.V23toV40.UserAuth.CAuthSetting.ConvertList(V23Obj, Nothing)
            Return v4.DataConvertV345.UnityToUnity.V40toV322.UserAuth.CAuthSetting.ConvertList(V40Obj, dest)
        End Function
    End Class ' CAuthSetting
End Namespace
