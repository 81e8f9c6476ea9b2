' Converts user-authentication user data from the V23 model to the V63 model in two stages. The
' V23-to-V30 converter in the v3 library produces an intermediate V30 object, and the V30-to-V63
' converter in this assembly turns it into the result. The application option is forwarded only to
' the second stage, so it can influence the V30-to-V63 step but never the V23-to-V30 step, and the
' counter conversions take no option at all. Nothing is stored between calls, and each first stage
' gets Nothing as its destination.
Imports v23UserAuth = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports v63UserAuth = DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth

Namespace V23toV63.UserAuth
Public Class CUser

    ''' <summary>
    ''' sourceList goes through the first stage without oAppOption; the resulting V30 collection and
    ''' oAppOption then go together to the second stage.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As v23UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v63UserAuth.CUserInfoCollection
        Dim v30List = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
        Return UnityToUnity.V30toV63.UserAuth.CUser.CreateCollection(v30List, oAppOption)
    End Function

    ''' <summary>
    ''' The intermediate collection is created anew, so intStartIndex and destList concern only the
    ''' V63 side; the returned Integer comes unchanged from the V30-to-V63 MoveCollection.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As v23UserAuth.CUserInfoCollection, _
                            ByRef destList As v63UserAuth.CUserInfoCollection, _
                            ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

        Dim v30List = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
        Return UnityToUnity.V30toV63.UserAuth.CUser.MoveCollection(v30List, destList, intStartIndex, oAppOption)
    End Function

    ''' <summary>
    ''' dest is ByVal, so the caller's variable is never replaced; use the returned object as the
    ''' result.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v23UserAuth.CUserInfo, _
                                        ByVal dest As v63UserAuth.CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v63UserAuth.CUserInfo

        Dim v30Item = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)
        Return UnityToUnity.V30toV63.UserAuth.CUser.ConvertItem(v30Item, dest, oAppOption)
    End Function

    ''' <summary>
    ''' dest is ByRef and passed through to the second stage together with oAppOption, so an
    ''' assignment made there reaches the caller's variable.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As v23UserAuth.Parameter.CAuthUserSetting _
                                             , ByRef dest As v63UserAuth.Parameter.CAuthUserSetting _
                                             , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                             As v63UserAuth.Parameter.CAuthUserSetting
        Dim v30Item As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
        Return UnityToUnity.V30toV63.UserAuth.CUser.ConvertAuthUserSetting(v30Item, dest, oAppOption)
    End Function

    ''' <summary>
    ''' Unlike the user and setting conversions, the counter conversions carry no oAppOption to
    ''' either stage.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As v23UserAuth.Parameter.CTypeCounter, _
                                             ByRef dest As v63UserAuth.Parameter.CTypeCounter) _
                                           As v63UserAuth.Parameter.CTypeCounter

        Dim v30Item As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
        Return UnityToUnity.V30toV63.UserAuth.CUser.ConvertTypeCounter(v30Item, dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As v23UserAuth.Parameter.CSizeCounter _
                                            , ByRef dest As v63UserAuth.Parameter.CSizeCounter) As v63UserAuth.Parameter.CSizeCounter

        Dim v30Item As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
        Return UnityToUnity.V30toV63.UserAuth.CUser.ConvertSizeCounter(v30Item, dest)

    End Function


End Class
End Namespace
