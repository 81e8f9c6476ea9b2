Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V53toV23.UserAuth
''' <summary>
''' Both members chain the v53-to-v30 converter into the v30-to-v23 one from DataConvertV30.
''' </summary>
Public Class CAuthSetting

    '************ Function Summary ************
    '
    'Name: ConvertItem
    '
    'Description: chuyển đổi CAuthSetting từ v53 sang v23
    '
    'Input: CAuthSetting v53
    '
    'Output: CAuthSetting v23  
    '
    'Update History: 6.14 create new
    '
    '******************************************
    Public Shared Function ConvertItem(source As DataObjectV53.Device.UserAuth.CAuthSetting,
                                       ByRef dest As DataObjectV23.Device.UserAuth.CAuthSetting, IsNeedTrack As Boolean) As DataObjectV23.Device.UserAuth.CAuthSetting
        ' The first step gets Nothing as dest along with IsNeedTrack. The caller's ByRef dest is
        ' passed only to the v30-to-v23 step.
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(
            UnityToUnity.V53toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack), dest)

    End Function


    '************ Function Summary ************
    '
    'Name: ConvertList
    '
    'Description: chuyển đổi CActiveDirectoryDomainInfo từ v53 sang v23
    '
    'Input: CActiveDirectoryDomainInfo v53
    '
    'Output: CActiveDirectoryDomainInfo v23  
    '
    'Update History: 6.14 create new
    '
    '******************************************
    Public Shared Function ConvertList(source As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' The domain info goes through the same two steps, and the caller gets the result only
        ' from the return value.
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(
            UnityToUnity.V53toV30.UserAuth.CAuthSetting.ConvertList(source))

    End Function


End Class
End Namespace
