' Converts v50 user-information data into v20 form: whole user collections, single users, per-user
' authentication settings, and type and size counters. Each method chains three existing
' converters, v50 to v30, v30 to v23 and v23 to v20, passing each stage's return value to the
' next. The application options object goes only to the first stage, so any option-dependent
' choice is made on the way to v30 and cannot be revisited later. The class holds no state.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20

Namespace V50toV20.UserAuth
	''' <summary>UserInfoコレクションの操作、変換を行う</summary>
	Public Class CUser
        ''' <summary>UserInfoコレクションの新規作成</summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <param name="oAppOption">Option情報</param>
        ''' <returns>新規作成されたCUserInfoCollection</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObject.Device.UserAuth.CUserInfoCollection
            ' oAppOption is consumed here by the v50 to v30 step. The v30 to v23 and v23 to v20
            ' CreateCollection calls take only the collection.
            Dim s23 As DataObjectV23.Device.UserAuth.CUserInfoCollection = V30toV23.UserAuth.CUser.CreateCollection(V50toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
            Dim oRet As DataObject.Device.UserAuth.CUserInfoCollection = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(s23)
            Return oRet
        End Function

		''' <summary>
		''' Works like CreateCollection up to v23. It then hands the result, the caller's ByRef
		''' destList and intStartIndex to the v23 to v20 MoveCollection and returns that call's
		''' integer unchanged.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CUserInfoCollection, _
		ByRef destList As DataObject.Device.UserAuth.CUserInfoCollection, _
		ByVal intStartIndex As Integer, _
        ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            ' oAppOption is still needed because the first step is the same option-dependent
            ' CreateCollection used above.
            Dim s23 As DataObjectV23.Device.UserAuth.CUserInfoCollection = V30toV23.UserAuth.CUser.CreateCollection(V50toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
            ' Only this final call can touch destList; if any earlier stage throws, the caller's
            ' list is left as it was.
            Dim oRet As Integer = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(s23, destList, intStartIndex)
            Return oRet
		End Function

        ''' <summary>UserInfoの変換</summary>
        ''' <param name="source">v50.DataObject.Device.CDeviceData.UserAuth.CUserInfo</param>
        ''' <param name="dest">v20.DataObject.Device.CDeviceData.UserAuth.CUserInfo</param>
        ''' <param name="oAppOption">Option情報</param>
        ''' <returns>v20.DataObject.Device.CDeviceData.UserAuth.CUserInfo</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DataObject.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObject.Device.UserAuth.CUserInfo
            ' The user item is carried through v30 and v23 with Nothing as the target each time,
            ' and the options affect only the v30 step.
            Dim s23 As DataObjectV23.Device.UserAuth.CUserInfo = V30toV23.UserAuth.CUser.ConvertItem(V50toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing)
            ' dest is ByVal, so although the final stage receives it, this method never reassigns
            ' the caller's own reference. Callers should use the returned user.
            Dim oRet As DataObject.Device.UserAuth.CUserInfo = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(s23, dest)
            Return oRet
        End Function

        ''' <summary>AuthUserSettingの変換</summary>
        ''' <param name="source">v50.DataObject.Device.CDeviceData.UserAuth.CUserInfo.Parameter.CAuthUserSetting</param>
        ''' <param name="dest">v20.DataObject.Device.CDeviceData.UserAuth.CUserInfo.Parameter.CAuthUserSetting</param>
        ''' <param name="oAppOption">Option情報</param>
        ''' <returns>v20.DataObject.Device.CDeviceData.UserAuth.CUserInfo.Parameter.CAuthUserSetting</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, _
        ByRef dest As DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
        ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObject.Device.UserAuth.Parameter.CAuthUserSetting
            ' Authentication settings need the options too, again only at the first stage. dest is
            ' ByRef, so a reference assigned by the final stage can reach the caller if that stage
            ' also takes it ByRef.
            Dim s23 As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = V30toV23.UserAuth.CUser.ConvertAuthUserSetting(V50toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption), Nothing)
            Dim oRet As DataObject.Device.UserAuth.Parameter.CAuthUserSetting = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(s23, dest)
            Return oRet
        End Function

        ''' <summary>TypeCounterの変換</summary>
        ''' <param name="source">v50.DataObject.Device.CDeviceData.UserAuth.Parameter.CTypeCounter</param>
        ''' <param name="dest">v20.DataObject.Device.CDeviceData.UserAuth.Parameter.CTypeCounter</param>
        ''' <returns>v20.DataObject.Device.CDeviceData.UserAuth.Parameter.CTypeCounter</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, _
        ByRef dest As DataObject.Device.UserAuth.Parameter.CTypeCounter) As DataObject.Device.UserAuth.Parameter.CTypeCounter
            ' Counters use the CUser converters at every stage and take no options, unlike this
            ' class's collection, item and setting methods.
            Dim s23 As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = V30toV23.UserAuth.CUser.ConvertTypeCounter(V50toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing)
            Dim oRet As DataObject.Device.UserAuth.Parameter.CTypeCounter = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(s23, dest)
            Return oRet
        End Function

        ''' <summary>SizeCounterの変換</summary>
        ''' <param name="source">v50.DataObject.Device.CDeviceData.UserAuth.Parameter.CSizeCounter</param>
        ''' <param name="dest">v20.DataObject.Device.CDeviceData.UserAuth.Parameter.CSizeCounter</param>
        ''' <returns>v20.DataObject.Device.CDeviceData.UserAuth.Parameter.CSizeCounter</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, _
        ByRef dest As DataObject.Device.UserAuth.Parameter.CSizeCounter) As DataObject.Device.UserAuth.Parameter.CSizeCounter
            ' Size counters follow the same option-free chain. If the v50 to v30 stage throws, the
            ' later stages are not reached and dest is untouched.
            Dim s23 As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = V30toV23.UserAuth.CUser.ConvertSizeCounter(V50toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing)
            Dim oRet As DataObject.Device.UserAuth.Parameter.CSizeCounter = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(s23, dest)
            Return oRet
        End Function
    End Class
End Namespace
