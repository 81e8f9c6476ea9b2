' Converts user-authentication user data from the V53 model to the V23 model through V30. Each
' method first calls this assembly's V53toV30.UserAuth.CUser, then passes the result to the V3
' library's V30toV23 converter of the same name. The application options are handed only to the
' first stage, and only by the methods that take them. The counter conversions take no options at
' all. V23 destinations are passed through unchanged rather than created here.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter

Imports DRADEVIO.bt.psa.v3.DataConvertV30
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V53toV23.UserAuth
Public Class CUser

#Region "ALL_convert"


    ''' <summary>
    ''' DataObjectWorkflow to Low_Level_Web_Service
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As V53.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption) As V2.DataObjectV23.Device.UserAuth.CUserInfoCollection

        ' oAppOption affects only the V53-to-V30 conversion; the V30toV23 collection converter
        ' receives just the intermediate list.
        Dim oListV30 As V3.DataObjectV30.Device.UserAuth.CUserInfoCollection = V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)

        Return V3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(oListV30)
    End Function
    ''' <summary>
    ''' DataObjectWorkflow to Low_Level_Web_Service
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As V53.Device.UserAuth.CUserInfoCollection, ByRef destList As V2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, ByVal oAppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
        ' The full source list is converted into a new V30 collection first. destList and
        ' intStartIndex are then passed to the V30toV23 MoveCollection, whose Integer result is
        ' returned as is.
        Dim oListV30 As V3.DataObjectV30.Device.UserAuth.CUserInfoCollection = V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)

        Return V3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(oListV30, destList, intStartIndex)
    End Function
    ''' <summary>
    ''' dest is ByVal, so a destination replaced by the second stage does not reach the caller's
    ''' variable; use the returned user info.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V53.Device.UserAuth.CUserInfo, ByVal dest As V2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal oAppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption) As V2.DataObjectV23.Device.UserAuth.CUserInfo
        ' Nothing as the V30 destination lets the first stage create the intermediate user info.
        Dim oTmpV30 As V3.DataObjectV30.Device.UserAuth.CUserInfo = V53toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption)
        Return V3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(oTmpV30, dest)
    End Function

    Public Shared Function ConvertAuthUserSetting(ByVal source As V53.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As V2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption) As V2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
        Dim destV30 As V3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
        ' The options shape only this V53-to-V30 step; the intermediate V30 setting is discarded
        ' once the V23 conversion returns.
        Dim oTmpV30 As V3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = V53toV30.UserAuth.CUser.ConvertAuthUserSetting(source, destV30, oAppOption)

        Return V3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(oTmpV30, dest)
    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As V53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As V2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        Dim destV30 As V3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
        ' Unlike the user conversions, counter conversions take no application options.
        Dim oTmpV30 As V3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = V53toV30.UserAuth.CUser.ConvertTypeCounter(source, destV30)

        Return V3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(oTmpV30, dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As V53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As V2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        Dim destV30 As V3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
        ' Size counters use the same options-free two-stage pattern as type counters.
        Dim oTmpV30 As V3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = V53toV30.UserAuth.CUser.ConvertSizeCounter(source, destV30)

        Return V3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(oTmpV30, dest)
    End Function

#End Region

End Class
End Namespace
