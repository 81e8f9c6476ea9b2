' Converts user info records, their collections, and the auth-user-setting, type-counter and
' size-counter parameters from the 5.2.1 model to the 2.0 model. The conversion runs through three
' fixed stages: 5.2.1 to 3.0, 3.0 to 2.3, then 2.3 to 2.0. The application options go only to the
' first stage of the collection, item and auth-user-setting conversions, and later stages see just
' the previous stage's output. The class has no state, and only the final stage gets the caller's
' destination.
Option Strict On
Imports DRADEVIO.bt.psa.v2.DataObject
Imports D30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DV20 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports PV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports PV20 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V521toV20.UserAuth
    Public Class CUser

#Region "collection"

        ''' <summary>
        ''' convert CUserInfoList from V5.2.1 to V2.0
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As bt.psa.v4.DataObjectV521.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DV20.CUserInfoCollection

            ' The 3.0 collection lives only inside the nested call and is dropped once the 2.3
            ' collection exists.
            Dim listV23 As bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection

            '' 5.2.1 -> 3.0 -> 2.3
            listV23 = bt.psa.v4.DataConvertV521.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(bt.psa.v4.DataConvertV521.UnityToUnity.V521toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))

            '' 2.3 -> 2.0 
            Dim list20 As DV20.CUserInfoCollection = bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(listV23)

            Return list20
        End Function

        ''' <summary>
        ''' Converts every item of sourceList to 2.3 before anything is moved. It then gives the
        ''' result, destList and intStartIndex to the 2.3 to 2.0 MoveCollection and returns that
        ''' stage's integer unchanged. Since destList is ByRef, anything that stage assigns to it
        ''' can reach the caller.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV521.Device.UserAuth.CUserInfoCollection, _
                                                ByRef destList As DV20.CUserInfoCollection, _
                                                ByVal intStartIndex As Integer, _
                                                ByVal oAppOption As CAppOption) As Integer

            Dim listV23 As bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
            listV23 = v4.DataConvertV521.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(v4.DataConvertV521.UnityToUnity.V521toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))

            Dim iRet As Integer = bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(listV23, destList, intStartIndex)

            Return iRet
        End Function
#End Region

#Region "Item"

        ''' <summary>
        ''' dest is ByVal, so a new object made by the last stage never reaches the caller's
        ''' variable, and the return value must be used. The two intermediate stages get Nothing as
        ''' their target.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As bt.psa.v4.DataObjectV521.Device.UserAuth.CUserInfo, ByVal dest As DV20.CUserInfo, ByVal oAppOption As CAppOption) As DV20.CUserInfo

            Dim item23 As bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo
            '5.2.1 -> 3.0 -> 2.3
            item23 = bt.psa.v4.DataConvertV521.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(bt.psa.v4.DataConvertV521.UnityToUnity.V521toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing)
            '' 2.3 -> 2.0 
            Dim item20 As DV20.CUserInfo = bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(item23, dest)

            Return item20
        End Function

#End Region

#Region "parameters"

        ''' <summary>
        ''' CAuthUserSetting from v5.2.1 to 2.0
        ''' </summary>
        Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As PV20.CAuthUserSetting, ByVal oAppOption As CAppOption) As PV20.CAuthUserSetting
            ' This is still Nothing when given to the 3.0 to 2.3 stage, so only that stage's
            ' return value carries the data forward. oAppOption is used by the first stage only.
            Dim item23 As PV23.CAuthUserSetting = Nothing

            '' 5.2.1 -> 3.0 
            Dim item30 As D30.Parameter.CAuthUserSetting = bt.psa.v4.DataConvertV521.UnityToUnity.V521toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption)

            '' 3.0 -> 2.3
            item23 = bt.psa.v4.DataConvertV521.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(item30, item23)

            '' 2.3 -> 2.0 
            Dim item20 As PV20.CAuthUserSetting = bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(item23, dest)

            ' dest is handed to the last stage but not reassigned in this method, so the return
            ' value is the result to rely on.
            Return item20
        End Function

        ''' <summary>
        ''' convert CTypeCounter from V5.2.1 to V2.0
        ''' </summary>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As PV20.CTypeCounter) As PV20.CTypeCounter
            Dim item23 As PV23.CTypeCounter = Nothing

            '' 5.2.1 -> 3.0 
            Dim item30 As D30.Parameter.CTypeCounter = bt.psa.v4.DataConvertV521.UnityToUnity.V521toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)

            '' 3.0 -> 2.3
            item23 = bt.psa.v4.DataConvertV521.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(item30, item23)

            '' 2.3 -> 2.0   
            dest = bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(item23, dest)

            ' The last stage's result was assigned to the ByRef dest, so the caller's variable and
            ' this return value refer to the same object, even if that stage returned a new one.
            Return dest
        End Function

        ''' <summary>
        ''' convert CSizeCounter from V5.2.1 to V2.0
        ''' </summary>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As PV20.CSizeCounter) As PV20.CSizeCounter
            Dim item23 As PV23.CSizeCounter = Nothing

            '' 5.2.1 -> 3.0 
            Dim item30 As D30.Parameter.CSizeCounter = bt.psa.v4.DataConvertV521.UnityToUnity.V521toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)

            '' 3.0 -> 2.3
            item23 = bt.psa.v4.DataConvertV521.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(item30, item23)

            '' 2.3 -> 2.0   
            dest = bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(item23, dest)

            ' As in ConvertTypeCounter, dest is overwritten with the last stage's result, so the
            ' caller sees it both through the ByRef parameter and as the return value.
            Return dest
        End Function

#End Region

    End Class
End Namespace
