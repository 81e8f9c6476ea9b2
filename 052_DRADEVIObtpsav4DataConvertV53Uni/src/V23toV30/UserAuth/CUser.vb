' Converts V23 user records and their parameters to V30 by forwarding every call to
' psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser. A whole user collection can be built
' fresh, or copied into an existing destination collection from a start index. Single user records
' and their auth-user setting, type-counter and size-counter parameters each have their own item
' converter. No state is kept, so calls are independent of each other.
Namespace V23toV30.UserAuth
    Public Class CUser
        'コレクションの作成
        Public Shared Function CreateCollection(ByVal sourceList As psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection) As psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            Return psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
        End Function
        'コレクション間のデータコピー
        Public Shared Function MoveCollection(ByVal sourceList As psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer _
                                              ) As Integer
            Return psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function


        ''' <summary>Unity::V23::CUserInfo→Unity::V30::CUserInfo変換関数</summary>
        Public Shared Function ConvertItem(ByVal source As psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As psa.v3.DataObjectV30.Device.UserAuth.CUserInfo) As psa.v3.DataObjectV30.Device.UserAuth.CUserInfo
            Return psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, dest)
        End Function

        ''' <summary>Unity::V23::CAuthUserSetting→Unity::V30::CAuthUserSetting変換関数</summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting) As psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            Return psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
        End Function

        ''' <summary>Unity::V23::CTypeCounter→Unity::V30::CTypeCounter変換関数</summary>
        Public Shared Function ConvertTypeCounter(ByVal source As psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Return psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, dest)
        End Function

        ''' <summary>Unity::V23::CSizeCounter→Unity::V30::CSizeCounter変換関数</summary>
        Public Shared Function ConvertSizeCounter(ByVal source As psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Return psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, dest)
        End Function

    End Class

End Namespace
