' Converts user records from the V32 model to V20: user info lists, single user entries,
' authentication user settings, and type and size counters. Each method nests three step
' converters so data flows from V32 to V30 to V23 to V20, innermost call first. The caller's
' destination reaches only the last step; the intermediate steps receive Nothing. The methods
' share no state and may be called in any order.
Imports DRADEVIO.bt.psa.v2
Imports DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32

Namespace V32toV20.UserAuth
    Public Class CUser
        ' CUserInfoCollection
        Public Shared Function CreateCollection( _
                        ByVal sourceList As DataObjectV32.Device.UserAuth.CUserInfoCollection _
                       ) As DataObject.Device.UserAuth.CUserInfoCollection
            ' Builds a V20 collection from the V32 list, creating an intermediate V30 collection
            ' and then a V23 collection along the way.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection( _
                        V30toV23.UserAuth.CUser.CreateCollection( _
                        V32toV30.UserAuth.CUser.CreateCollection( _
                        sourceList)))
        End Function
        Public Shared Function MoveCollection( _
                        ByVal sourceList As DataObjectV32.Device.UserAuth.CUserInfoCollection, _
                        ByRef destList As DataObject.Device.UserAuth.CUserInfoCollection, _
                        ByVal intStartIndex As Integer _
                       ) As Integer
            ' Only the last stage moves rather than creates. The V23 collection produced here is
            ' handed to the V23-to-V20 MoveCollection together with destList and intStartIndex,
            ' and its Integer result is returned as is.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(V30toV23.UserAuth.CUser.CreateCollection(V32toV30.UserAuth.CUser.CreateCollection(sourceList)), destList, intStartIndex)
        End Function
        ' CUserInfo
        Public Shared Function ConvertItem( _
                         ByVal source As DataObjectV32.Device.UserAuth.CUserInfo, _
                         ByVal dest As DataObject.Device.UserAuth.CUserInfo _
                        ) As DataObject.Device.UserAuth.CUserInfo
            ' Because dest is passed ByVal, a replacement object made by the final step reaches
            ' the caller only as the return value, so callers should use that value.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(V30toV23.UserAuth.CUser.ConvertItem(V32toV30.UserAuth.CUser.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        ' CAuthUserSetting
        Public Shared Function ConvertAuthUserSetting( _
                       ByVal source As DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting, _
                       ByRef dest As DataObject.Device.UserAuth.Parameter.CAuthUserSetting _
                      ) As DataObject.Device.UserAuth.Parameter.CAuthUserSetting
            ' This uses the same three-step chain. A Nothing dest is passed straight through to
            ' the V23-to-V20 step, which determines the object returned.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(V30toV23.UserAuth.CUser.ConvertAuthUserSetting(V32toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing), dest)
        End Function
        ' CTypeCounter
        Public Shared Function ConvertTypeCounter( _
                        ByVal source As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, _
                        ByRef dest As DataObject.Device.UserAuth.Parameter.CTypeCounter _
                       ) As DataObject.Device.UserAuth.Parameter.CTypeCounter
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(V30toV23.UserAuth.CUser.ConvertTypeCounter(V32toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)

        End Function
        ' CSizeCounter
        Public Shared Function ConvertSizeCounter( _
                        ByVal source As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, _
                        ByRef dest As DataObject.Device.UserAuth.Parameter.CSizeCounter _
                       ) As DataObject.Device.UserAuth.Parameter.CSizeCounter
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(V30toV23.UserAuth.CUser.ConvertSizeCounter(V32toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)
        End Function
    End Class
End Namespace
