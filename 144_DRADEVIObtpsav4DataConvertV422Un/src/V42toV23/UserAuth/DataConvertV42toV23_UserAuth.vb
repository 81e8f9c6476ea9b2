' Holds two stateless converters from the V42 user-authentication model to V23. CAuthSetting
' covers the authentication setting and its Active Directory domain information; CUser covers user
' records along with their auth-user setting and their type and size counters. Each function
' forwards to the same-named member of the matching class in
' DataConvertV42.UnityToUnity.V42toV23.UserAuth. The exception is CUser.MoveCollection, which
' loops locally and converts each element through CUser.ConvertItem before appending it.
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV42 = DRADEVIO.bt.psa.v4.DataObjectV42

Namespace V42toV23.UserAuth

    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.UserAuth.CAuthSetting,
                                           ByRef dest As DataObjectV23.Device.UserAuth.CAuthSetting) As DataObjectV23.Device.UserAuth.CAuthSetting

            Return DataConvertV42.UnityToUnity.V42toV23.UserAuth.CAuthSetting.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Takes a CActiveDirectoryDomainInfo and no destination object, and returns whatever the
        ''' delegated function produces.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Return DataConvertV42.UnityToUnity.V42toV23.UserAuth.CAuthSetting.ConvertList(source)

        End Function
    End Class

    ''' <summary>
    ''' The V23 user converter; its members match V42toV20.UserAuth.CUser, except that
    ''' MoveCollection does its own iteration here.
    ''' </summary>
    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CUserInfoCollection) As DataObjectV23.Device.UserAuth.CUserInfoCollection
            Dim _Collection As DataObjectV23.Device.UserAuth.CUserInfoCollection = Nothing

            _Collection = DataConvertV42.UnityToUnity.V42toV23.UserAuth.CUser.CreateCollection(sourceList)

            Return _Collection
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer

            Dim _intLength As Integer = -1

            '入力ガード
            If (sourceList Is Nothing) Then Return _intLength
            ' Count is taken before the start index is checked, so every non-Nothing source
            ' returns its full count, even when nothing is appended.
            _intLength = sourceList.Count

            If (intStartIndex < 0) Then Return _intLength
            ' For example, with 4 users, a start of 1 appends users 1 to 3 and returns 4, while a
            ' start of 4 or -1 appends nothing and also returns 4.
            If (_intLength <= intStartIndex) Then Return _intLength

            '項目移動
            For _i As Integer = intStartIndex To _intLength - 1
                ' Nothing is passed as dest, so the delegated converter receives no target object.
                ' destList must already exist, because Add is called on it without a check.
                destList.Add(ConvertItem(sourceList(_i), Nothing))
            Next

            Return _intLength
        End Function

        ''' <summary>
        ''' dest is ByVal, so the Nothing from MoveCollection reaches the delegated converter as
        ''' Nothing, and no caller variable can be replaced.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.UserAuth.CUserInfo,
                                           ByVal dest As DataObjectV23.Device.UserAuth.CUserInfo) As DataObjectV23.Device.UserAuth.CUserInfo

            Return DataConvertV42.UnityToUnity.V42toV23.UserAuth.CUser.ConvertItem(source, dest)

        End Function


        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting,
                                                      ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting

            Return DataConvertV42.UnityToUnity.V42toV23.UserAuth.CUser.ConvertAuthUserSetting(source, dest)

        End Function


        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter,
                                                  ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

            Return DataConvertV42.UnityToUnity.V42toV23.UserAuth.CUser.ConvertTypeCounter(source, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter,
                                                  ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

            Return DataConvertV42.UnityToUnity.V42toV23.UserAuth.CUser.ConvertSizeCounter(source, dest)
        End Function

    End Class

End Namespace
