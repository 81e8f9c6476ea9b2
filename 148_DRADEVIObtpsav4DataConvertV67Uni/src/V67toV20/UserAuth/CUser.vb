' Converts V67 user data down to V20 through three fixed stages: V67 to V30, V30 to V23, then V23
' to V20. The data covers user collections, single users, user-auth settings, and type and size
' counters. The app option object goes only into the V67-to-V30 stage, and the later stages work
' on that stage's output without it. The caller's destination is given only to the final stage,
' and the intermediates begin as Nothing.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V67toV20.UserAuth
    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV67.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObject.Device.UserAuth.CUserInfoCollection
            ' Evaluated inside out: V67 to V30 with the app option, then V30 to V23, and finally
            ' the V20 collection is built from the V23 result.
            Dim temp1 As DataObjectV23.Device.UserAuth.CUserInfoCollection = DataConvertV67.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(DataConvertV67.UnityToUnity.V67toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(temp1)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV67.Device.UserAuth.CUserInfoCollection _
                                      , ByRef destList As DataObject.Device.UserAuth.CUserInfoCollection _
                                      , ByVal intStartIndex As Integer _
                                      , ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            ' A complete V23 collection is built before anything is moved, so every source entry
            ' is converted first.
            Dim temp1 As DataObjectV23.Device.UserAuth.CUserInfoCollection = DataConvertV67.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(DataConvertV67.UnityToUnity.V67toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
            ' Only this stage uses destList and intStartIndex; the returned integer is whatever
            ' the V23-to-V20 move reports.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(temp1, destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As DataObjectV67.Device.UserAuth.CUserInfo, ByVal dest As DataObject.Device.UserAuth.CUserInfo, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObject.Device.UserAuth.CUserInfo

            ' Nothing is passed as the destination to both inner stages, so each call creates new
            ' V30 and V23 users.
            Dim temp1 As DataObjectV23.Device.UserAuth.CUserInfo = DataConvertV67.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(DataConvertV67.UnityToUnity.V67toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing)
            ' dest is ByVal, so a new object made by this stage reaches the caller only through
            ' the return value.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(temp1, dest)
        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV67.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObject.Device.UserAuth.Parameter.CAuthUserSetting
            Dim temp1 As DataObjectV67.Device.UserAuth.Parameter.CAuthUserSetting = source
            Dim temp As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            ' The app option affects only this first stage, so any conversion it steers happens
            ' before the data reaches V30.
            Dim temp3 As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = DataConvertV67.UnityToUnity.V67toV30.UserAuth.CUser.ConvertAuthUserSetting(temp1, temp, oAppOption)
            Dim temp4 As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            Dim temp2 As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = DataConvertV67.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(temp3, temp4)
            ' The caller's ByRef dest is handed to this final stage alone.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(temp2, dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV67.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObject.Device.UserAuth.Parameter.CTypeCounter) As DataObject.Device.UserAuth.Parameter.CTypeCounter
            Dim temp1 As DataObjectV67.Device.UserAuth.Parameter.CTypeCounter = source
            Dim temp As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            ' These counters go through the user-side converters at every stage, not the
            ' track-side ones that CTrack uses.
            Dim temp3 As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = DataConvertV67.UnityToUnity.V67toV30.UserAuth.CUser.ConvertTypeCounter(temp1, temp)
            Dim temp4 As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim temp2 As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = DataConvertV67.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(temp3, temp4)
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(temp2, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV67.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObject.Device.UserAuth.Parameter.CSizeCounter) As DataObject.Device.UserAuth.Parameter.CSizeCounter
            Dim temp1 As DataObjectV67.Device.UserAuth.Parameter.CSizeCounter = source
            Dim temp As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            ' Same chain for the size counter; each stage's return value, not its temp
            ' destination, feeds the next stage.
            Dim temp3 As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = DataConvertV67.UnityToUnity.V67toV30.UserAuth.CUser.ConvertSizeCounter(temp1, temp)
            Dim temp4 As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim temp2 As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = DataConvertV67.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(temp3, temp4)
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(temp2, dest)
        End Function
    End Class
End Namespace
