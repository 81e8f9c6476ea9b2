' Converts the version 3.4 user-authentication user data to version 2.3 by chaining two
' converters: V34toV30 produces an intermediate version 3.0 object, and V30toV23 turns it into the
' result. Every method follows this order and keeps no shared state.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports V34DO = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports V30DO = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports V23DO = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports V34MidConvert = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V34toV30.UserAuth.CUser
Imports V30LastConvert = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.UserAuth.CUser


Namespace V34toV23.UserAuth
    ''' <summary>
    ''' 変換クラス
    ''' </summary>
    Public Class CUser
        Shared Function CreateCollection(ByVal sourceList As V34DO.CUserInfoCollection) As V23DO.CUserInfoCollection
            Dim v30Result As V30DO.CUserInfoCollection = V34MidConvert.CreateCollection(sourceList)
            Return V30LastConvert.CreateCollection(v30Result)
        End Function

        ''' <summary>
        ''' The intermediate step always builds a new version 3.0 collection. Only the last step
        ''' touches destList, starting at intStartIndex, and its return value is returned as is.
        ''' </summary>
        Shared Function MoveCollection(ByVal sourceList As V34DO.CUserInfoCollection, ByRef destList As V23DO.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim v30Result As V30DO.CUserInfoCollection = V34MidConvert.CreateCollection(sourceList)
            Return V30LastConvert.MoveCollection(v30Result, destList, intStartIndex)
        End Function


        ''' <summary>
        ''' The intermediate conversion gets Nothing as its destination, so only the last step sees
        ''' dest. Since dest is ByVal, a new object made by that step reaches the caller only
        ''' through the return value.
        ''' </summary>
        Shared Function ConvertItem(ByVal source As V34DO.CUserInfo, ByVal dest As CUserInfo) As V23DO.CUserInfo
            Dim v30Result As V30DO.CUserInfo = V34MidConvert.ConvertItem(source, Nothing)
            Return V30LastConvert.ConvertItem(v30Result, dest)
        End Function

        ''' <summary>
        ''' dest is ByRef here, so if the final step assigns a new object to it, the caller's
        ''' variable is replaced too.
        ''' </summary>
        Shared Function ConvertAuthUserSetting(ByVal source As V34DO.Parameter.CAuthUserSetting, _
                ByRef dest As V23DO.Parameter.CAuthUserSetting) As V23DO.Parameter.CAuthUserSetting
            Dim v30Setting As V30DO.Parameter.CAuthUserSetting = V34MidConvert.ConvertAuthUserSetting(source, Nothing)
            Return V30LastConvert.ConvertAuthUserSetting(v30Setting, dest)
        End Function

        Shared Function ConvertTypeCounter(ByVal source As V34DO.Parameter.CTypeCounter, _
                ByRef dest As V23DO.Parameter.CTypeCounter) As V23DO.Parameter.CTypeCounter
            Dim v30Setting As V30DO.Parameter.CTypeCounter = V34MidConvert.ConvertTypeCounter(source, Nothing)
            Return V30LastConvert.ConvertTypeCounter(v30Setting, dest)
        End Function

        Shared Function ConvertSizeCounter(ByVal source As V34DO.Parameter.CSizeCounter, _
                ByRef dest As V23DO.Parameter.CSizeCounter) As V23DO.Parameter.CSizeCounter
            Dim v30Setting As V30DO.Parameter.CSizeCounter = V34MidConvert.ConvertSizeCounter(source, Nothing)
            Return V30LastConvert.ConvertSizeCounter(v30Setting, dest)
        End Function

    End Class
End Namespace
