Imports DRADEVIO.bt.psa.v2

Namespace V53toV20.UserAuth
''' <summary>
''' Every member chains the existing step converters (v53 to v30 to v23 to v20) instead of mapping
''' fields here, so field changes belong in those steps.
''' </summary>
Public Class CAuthSetting

    '************ Function Summary ************
    '
    'Name: ConvertItem
    '
    'Description: chuyển đổi CAuthSetting từ v53 sang v20
    '
    'Input: CAuthSetting v53
    '
    'Output: CAuthSetting v20
    '
    'Update History: 6.14 create new
    '
    '******************************************
    Public Shared Function ConvertItem(
        source As DataObjectV53.Device.UserAuth.CAuthSetting,
        ByRef dest As DataObject.Device.UserAuth.CAuthSetting,
        IsNeedTrack As Boolean) As DataObject.Device.UserAuth.CAuthSetting

        ' Nothing is passed as dest to the two inner steps, so they fill fresh objects and only
        ' the last step writes into the caller's dest. IsNeedTrack reaches only the v53-to-v30
        ' step.
        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(
            UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(
                UnityToUnity.V53toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack), Nothing), dest)
    End Function

    '************ Function Summary ************
    '
    'Name: ConvertList
    '
    'Description: chuyển đổi CActiveDirectoryDomainInfo từ v53 sang v20
    '
    'Input: CActiveDirectoryDomainInfo  v53
    '
    'Output: CActiveDirectoryDomainInfo v20
    '
    'Update History: 6.14 create new
    '
    '******************************************
    Public Shared Function ConvertList(source As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' The domain info passes through the same three steps in the same order, and no dest is
        ' involved, so the caller gets the result only through the return value.
        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(
            UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(
                UnityToUnity.V53toV30.UserAuth.CAuthSetting.ConvertList(source)))
    End Function

End Class
End Namespace
