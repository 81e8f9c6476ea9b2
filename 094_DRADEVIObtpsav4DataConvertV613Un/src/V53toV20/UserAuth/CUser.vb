Imports DRADEVIO.bt.psa.v2

Namespace V53toV20.UserAuth
''' <summary>
''' Each member chains the step converters in the order v53 to v30, v30 to v23, v23 to v20. The app
''' option is only ever handed to the first step.
''' </summary>
Public Class CUser

    '************ Function Summary ************
    '
    'Name: CreateCollection
    '
    'Description: chuyển đổi CUserInfoCollection từ v53 sang v20
    '
    'Input: CUserInfoCollection v53
    '
    'Output: CUserInfoCollection v20  
    '
    'Update History: 6.14 create new
    '
    '******************************************
    Public Shared Function CreateCollection(sourceList As DataObjectV53.Device.UserAuth.CUserInfoCollection, oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObject.Device.UserAuth.CUserInfoCollection
        ' oAppOption is consumed by the v53-to-v30 step only. The v30-to-v23 and v23-to-v20
        ' collection steps take just the converted list.
        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(
                 UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(
                     UnityToUnity.V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)))
    End Function


    '************ Function Summary ************
    '
    'Name: MoveCollection
    '
    'Description: chuyển đổi  CUserInfoCollection từ v53 sang v20
    '
    'Input: CUserInfoCollection v53
    '
    'Output: Integer
    '
    'Update History: 6.14 create new
    '
    '******************************************
    Public Shared Function MoveCollection(sourceList As DataObjectV53.Device.UserAuth.CUserInfoCollection,
                                          ByRef destList As DataObject.Device.UserAuth.CUserInfoCollection, intStartIndex As Integer, oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
        ' The inner two steps build complete intermediate collections. Only the v23-to-v20
        ' MoveCollection writes into destList from intStartIndex, and it supplies the returned
        ' integer. oAppOption affects only the first step.
        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(
                 UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(
                     UnityToUnity.V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)),
                                                     destList, intStartIndex)
    End Function

    '************ Function Summary ************
    '
    'Name: ConvertItem
    '
    'Description: chuyển đổi CUserInfo từ v53 sang v20
    '
    'Input: CUserInfo v53
    '
    'Output: CUserInfo v20  
    '
    'Update History: 6.14 create new
    '
    '******************************************
    Public Shared Function ConvertItem(source As DataObjectV53.Device.UserAuth.CUserInfo, dest As DataObject.Device.UserAuth.CUserInfo, oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObject.Device.UserAuth.CUserInfo
        ' dest is ByVal, so a replacement made inside the chain is not visible to the caller; read
        ' the returned object. The inner steps get Nothing as dest, and oAppOption reaches only
        ' the v53-to-v30 step.
        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(
                    UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(
                        UnityToUnity.V53toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing), dest)
    End Function

    '************ Function Summary ************
    '
    'Name: ConvertAuthUserSetting
    '
    'Description: chuyển đổi CAuthUserSetting từ v53 sang v20
    '
    'Input: CAuthUserSetting v53
    '
    'Output: CAuthUserSetting v20  
    '
    'Update History: 6.14 create new
    '
    '******************************************
    Public Shared Function ConvertAuthUserSetting(source As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObject.Device.UserAuth.Parameter.CAuthUserSetting, oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObject.Device.UserAuth.Parameter.CAuthUserSetting
        ' dest is ByRef and reaches only the final step, so the caller's variable reflects that
        ' step's result. Both inner steps start from Nothing.
        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(
                UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(
                    UnityToUnity.V53toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption), Nothing), dest)
    End Function

    '************ Function Summary ************
    '
    'Name: ConvertTypeCounter
    '
    'Description: chuyển đổi CTypeCounter từ v53 sang v20
    '
    'Input: CTypeCounter v53
    '
    'Output: CTypeCounter v20  
    '
    'Update History: 6.14 create new
    '
    '******************************************
    Public Shared Function ConvertTypeCounter(source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObject.Device.UserAuth.Parameter.CTypeCounter) As DataObject.Device.UserAuth.Parameter.CTypeCounter
        ' The counter passes through all three steps, and the caller's dest is used only by the
        ' last one.
        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(
                UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(
                    UnityToUnity.V53toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)
    End Function

    '************ Function Summary ************
    '
    'Name: ConvertSizeCounter
    '
    'Description: chuyển đổi CSizeCounter từ v53 sang v20
    '
    'Input: CSizeCounter v53
    '
    'Output: CSizeCounter v20  
    '
    'Update History: 6.14 create new
    '
    '******************************************
    Public Shared Function ConvertSizeCounter(source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObject.Device.UserAuth.Parameter.CSizeCounter) As DataObject.Device.UserAuth.Parameter.CSizeCounter

        ' Same order as ConvertTypeCounter; only the final v23-to-v20 step receives the caller's
        ' dest.
        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(
                UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(
                    UnityToUnity.V53toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)
    End Function

End Class
End Namespace
