' Converts user-authentication data from the V42 object model to the V20 model. Each shared
' function passes its arguments unchanged to the same-named function in
' DataConvertV42.UnityToUnity.V42toV20.UserAuth.CUser and returns that result, so whatever happens
' on Nothing or partial input is decided there. The class keeps no fields, so its functions can be
' called in any order and from any caller without setup. Entry points cover a whole user
' collection, a single user, the auth-user setting, and the type and size counters.
Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV42 = DRADEVIO.bt.psa.v4.DataObjectV42

Namespace V42toV20.UserAuth
    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CUserInfoCollection) As DataObjectV20.Device.UserAuth.CUserInfoCollection
            Dim _Coll As DataObjectV20.Device.UserAuth.CUserInfoCollection = Nothing

            _Coll = DataConvertV42.UnityToUnity.V42toV20.UserAuth.CUser.CreateCollection(sourceList)

            Return _Coll
        End Function

        ''' <summary>
        ''' Unlike the V23 and V30 MoveCollection functions in this document, which loop over the
        ''' source themselves, this one leaves the whole move to the delegated function, including
        ''' any checks of the list or start index. The -1 initial value is always overwritten by the
        ''' delegated result.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV20.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim _intLength As Integer = -1

            _intLength = DataConvertV42.UnityToUnity.V42toV20.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)

            Return _intLength
        End Function

        ''' <summary>
        ''' dest is taken ByVal here, so this function can never rebind the caller's variable; the
        ''' setting and counter converters below take dest ByRef instead.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV20.Device.UserAuth.CUserInfo) As DataObjectV20.Device.UserAuth.CUserInfo
            Return DataConvertV42.UnityToUnity.V42toV20.UserAuth.CUser.ConvertItem(source, dest)
        End Function


        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting,
                                                      ByRef dest As DataObjectV20.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV20.Device.UserAuth.Parameter.CAuthUserSetting

            Return DataConvertV42.UnityToUnity.V42toV20.UserAuth.CUser.ConvertAuthUserSetting(source, dest)

        End Function


        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter,
                                                  ByRef dest As DataObjectV20.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV20.Device.UserAuth.Parameter.CTypeCounter

            Return DataConvertV42.UnityToUnity.V42toV20.UserAuth.CUser.ConvertTypeCounter(source, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter,
                                                  ByRef dest As DataObjectV20.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV20.Device.UserAuth.Parameter.CSizeCounter
            Return DataConvertV42.UnityToUnity.V42toV20.UserAuth.CUser.ConvertSizeCounter(source, dest)
        End Function

    End Class

End Namespace
