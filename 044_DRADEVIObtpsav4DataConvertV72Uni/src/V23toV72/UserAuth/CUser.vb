' Converts V23 user-authentication data into the V72 object model by chaining two existing
' converters. The data covers user lists, single users, auth-user settings, and type and size
' counters. The V30 library's V23-to-V30 step runs first, then this project's V30-to-V72 step runs
' on the intermediate V30 object. No state is kept between calls: each method builds its V30
' intermediate locally and passes it straight on. The application options reach only the second
' stage, and the two counter methods take no options at all.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV72

Namespace V23toV72.UserAuth
	Public Class CUser
		''' <summary>
        ''' UserInfo Class DataObjectV23 to DataObjectV72
		''' </summary>
		Public Shared Function CreateCollection(sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Device.UserAuth.CUserInfoCollection
            ' The whole V23 list becomes a V30 collection up front, so the intermediate holds
            ' every converted user before any V72 object is made.
            Dim source30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
            ' oAppOption is applied only in this stage; the V23-to-V30 step above runs without it.
            Return UnityToUnity.V30toV72.UserAuth.CUser.CreateCollection(source30, oAppOption)
		End Function
		''' <summary>
        ''' Move temp class from DataObjectV23 to DataObjectV72
		''' </summary>
		Public Shared Function MoveCollection(sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As Device.UserAuth.CUserInfoCollection, intStartIndex As Integer, oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            ' As in CreateCollection, a complete V30 copy of sourceList is built first, and only
            ' that copy is handed on to be moved.
            Dim source30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
            ' destList and intStartIndex pass unchanged to the V30-to-V72 stage, and its integer
            ' result is returned as is, so the meaning of the start index and of the return value
            ' is set by that stage.
            Return UnityToUnity.V30toV72.UserAuth.CUser.MoveCollection(source30, destList, intStartIndex, oAppOption)
		End Function
		''' <summary>
        ''' UserInfo class ConvertItem from DataObjectV23 to DataObjectV72
		''' </summary>
		Public Shared Function ConvertItem(source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, dest As Device.UserAuth.CUserInfo, oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Device.UserAuth.CUserInfo
            ' Nothing is passed as the destination, so the V30 object used here is whatever the
            ' V23-to-V30 converter returns; the caller's dest plays no part in this stage.
            Dim destTemp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)
            ' dest is ByVal here, so if the final stage creates a new object, the caller sees it
            ' only through the return value.
            Return UnityToUnity.V30toV72.UserAuth.CUser.ConvertItem(destTemp, dest, oAppOption)
        End Function

        ''' <summary>
        ''' AuthUserSetting class ConvertItem DataObjectV23 to DataObjectV72
        ''' </summary>
        ''' <param name="source">Source</param>
        ''' <param name="dest">Dest</param>
        ''' <returns>Dest</returns>
        Public Shared Function ConvertAuthUserSetting(source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting,
                                                     ByRef dest As Device.UserAuth.Parameter.CAuthUserSetting, oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting
            Dim sourceTemp As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = source
            Dim destTemp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing

            ' destTemp starts as Nothing and is overwritten with the returned V30 setting, so the
            ' second stage works on the first stage's return value.
            destTemp = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(sourceTemp, destTemp)

            ' The caller's ByRef dest goes straight to the V30-to-V72 converter together with the
            ' options; this method supplies no default object when dest is Nothing.
            Return UnityToUnity.V30toV72.UserAuth.CUser.ConvertAuthUserSetting(destTemp, dest, oAppOption)
        End Function

        ''' <summary>
        ''' TypeCounter Class ConvertItem
        ''' </summary>
        ''' <param name="source">Source</param>
        ''' <param name="dest">Dest</param>
        ''' <returns>Dest</returns>
        Public Shared Function ConvertTypeCounter(source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As Device.UserAuth.Parameter.CTypeCounter) As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
            'V23 -> V30
            Dim sourceTemp As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = source
            Dim destTemp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing

            ' Unlike the methods above, the counter conversions take no application options in
            ' either stage; the V30 counter returned here replaces the Nothing in destTemp.
            destTemp = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(sourceTemp, destTemp)

            'V30 -> V72
            Return UnityToUnity.V30toV72.UserAuth.CUser.ConvertTypeCounter(destTemp, dest)

        End Function

        ''' <summary>
        ''' SizeCounter Class ConvertItem
        ''' </summary>
        ''' <param name="source">Source</param>
        ''' <param name="dest">Dest</param>
        ''' <returns>Dest</returns>
        Public Shared Function ConvertSizeCounter(source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As Device.UserAuth.Parameter.CSizeCounter) As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
            'V23 -> V30
            Dim sourceTemp As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = source
            Dim destTemp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing

            ' This follows the same two-step pattern as ConvertTypeCounter: the V30 size counter
            ' produced here is the only input to the V72 stage, and the caller's dest is not
            ' touched until then.
            destTemp = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(sourceTemp, destTemp)

            'V30 -> V72
            Return UnityToUnity.V30toV72.UserAuth.CUser.ConvertSizeCounter(destTemp, dest)

        End Function

	End Class
End Namespace
