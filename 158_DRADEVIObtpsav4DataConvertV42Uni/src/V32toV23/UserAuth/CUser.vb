' Converts V32 user information, user collections, and their auth-setting and counter parameters
' to V23. Each method passes its input through the V32-to-V30 converter and then the V30-to-V23
' converter in one nested call. The intermediate V30 objects are built fresh because the first
' step always gets Nothing as its destination. Only the second step receives the caller's dest or
' destination list.
Imports v32User = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports v23Auth = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Namespace V32toV23.UserAuth
    Public Class CUser
        Public Shared Function CreateCollection(ByVal sourceList As v32User.CUserInfoCollection) As v23Auth.CUserInfoCollection
            Return UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection( _
                    UnityToUnity.V32toV30.UserAuth.CUser.CreateCollection(sourceList))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As v32User.CUserInfoCollection, ByRef destList As v23Auth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' The whole source list goes to V30 through CreateCollection first, whatever
            ' intStartIndex is. The start index and the returned Integer are handled only by the
            ' V30-to-V23 MoveCollection.
            Return UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection( _
                    UnityToUnity.V32toV30.UserAuth.CUser.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest is ByVal here, while the parameter converters take it ByRef. If the inner call puts
        ''' a new object in dest, the caller's variable stays as it was, so rely on the returned
        ''' object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v32User.CUserInfo, ByVal dest As v23Auth.CUserInfo) As v23Auth.CUserInfo
            Return UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem( _
                    UnityToUnity.V32toV30.UserAuth.CUser.ConvertItem(source, Nothing), dest)
        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As v32User.Parameter.CAuthUserSetting, ByRef dest As v23Auth.Parameter.CAuthUserSetting) As v23Auth.Parameter.CAuthUserSetting
            Return UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting( _
                    UnityToUnity.V32toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As v32User.Parameter.CTypeCounter, ByRef dest As v23Auth.Parameter.CTypeCounter) As v23Auth.Parameter.CTypeCounter
            Return UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter( _
                    UnityToUnity.V32toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As v32User.Parameter.CSizeCounter, ByRef dest As v23Auth.Parameter.CSizeCounter) As v23Auth.Parameter.CSizeCounter
            Return UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter( _
                    UnityToUnity.V32toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest)
        End Function

    End Class
End Namespace
