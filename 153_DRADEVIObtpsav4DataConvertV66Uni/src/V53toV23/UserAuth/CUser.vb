' Converts V53 user records and their authentication settings to V23 by passing each through V30.
' The V53-to-V30 converter runs first, then the V30-to-V23 converter finishes and its result is
' returned. Wherever a method takes the application option object oAppOption, it goes to the first
' stage only, never the second, so any effect it has comes in during the V53-to-V30 step. No state
' is kept between calls; each V30 intermediate lives only within one call.
Imports DRADEVIO.bt.psa

Namespace V53toV23.UserAuth
'2013.04.16 ***** START V53toV23 2013.04.16 *****
    ''' <summary>
    ''' V53toV23
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' oAppOption goes only into the V53-to-V30 collection build. The V30-to-V23
        ''' CreateCollection takes just the intermediate list.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection

            '-----------------------------------------------------------
            'V53V30
            '-----------------------------------------------------------
            Dim oTmpV40List As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = v4.DataConvertV66.UnityToUnity.V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)

            '-----------------------------------------------------------
            'V30V23
            '-----------------------------------------------------------
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(oTmpV40List)

        End Function

        ''' <summary>
        ''' The full V53 list is converted to a V30 collection first, regardless of intStartIndex.
        ''' Only the second stage uses destList and intStartIndex, and its Integer result is
        ''' returned to the caller unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, ByRef destList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            '-----------------------------------------------------------
            'V53V30
            '-----------------------------------------------------------
            Dim oTmpV40List As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = v4.DataConvertV66.UnityToUnity.V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)

            '-----------------------------------------------------------
            'V30V23
            '-----------------------------------------------------------
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(oTmpV40List, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' dest is ByVal, so a replacement made by the second stage never reaches the caller's
        ''' variable. The first stage always receives Nothing as its destination, plus the caller's
        ''' oAppOption.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.UserAuth.CUserInfo, ByVal dest As v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObjectV23.Device.UserAuth.CUserInfo

            '-----------------------------------------------------------
            'V53V30
            '-----------------------------------------------------------
            Dim oTmpV40 As v3.DataObjectV30.Device.UserAuth.CUserInfo = v4.DataConvertV66.UnityToUnity.V53toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption)

            '-----------------------------------------------------------
            'V30V23
            '-----------------------------------------------------------
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(oTmpV40, dest)

        End Function

        ''' <summary>
        ''' Authentication user settings take the same route as single users. The first stage gets
        ''' Nothing as destination plus oAppOption; the V30 result and the caller's dest then go to
        ''' the second stage.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting

            '-----------------------------------------------------------
            'V53V30
            '-----------------------------------------------------------
            Dim oTmpV40 As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = v4.DataConvertV66.UnityToUnity.V53toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption)

            '-----------------------------------------------------------
            'V30V23
            '-----------------------------------------------------------
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(oTmpV40, dest)

        End Function

        ''' <summary>
        ''' The counter converters take no oAppOption, so neither stage receives one. Both stages
        ''' call the CUser converters rather than the CTrack ones, although the parameter types are
        ''' the same.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

            '-----------------------------------------------------------
            'V53V30
            '-----------------------------------------------------------
            Dim oTmpV40 As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = v4.DataConvertV66.UnityToUnity.V53toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)

            '-----------------------------------------------------------
            'V30V23
            '-----------------------------------------------------------
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(oTmpV40, dest)

        End Function

        ''' <summary>
        ''' Size counters follow the same two-stage path as ConvertTypeCounter. The V30 intermediate
        ''' is discarded once the V23 result is returned.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

            '-----------------------------------------------------------
            'V53V30
            '-----------------------------------------------------------
            Dim oTmpV40 As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = v4.DataConvertV66.UnityToUnity.V53toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)

            '-----------------------------------------------------------
            'V30V23
            '-----------------------------------------------------------
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(oTmpV40, dest)

        End Function

    End Class
'2013.04.16 *****  END  V53toV23 2013.04.16 *****
End Namespace
