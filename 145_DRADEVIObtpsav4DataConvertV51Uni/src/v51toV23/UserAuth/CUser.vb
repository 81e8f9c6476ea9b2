' Converts user account data from V51 to V23, covering user collections, single users, user auth
' settings, and type and size counters. Each method builds a V30 intermediate with the V51-to-V30
' converter and passes it to the V30-to-V23 converter. Application options matter only in the
' first stage: the collection, item and auth-setting methods forward oAppOption there, while the
' counter methods take none. MoveCollection converts the whole source list into a new V30
' collection before the second stage places entries in destList.
Imports Marvin = DRADEVIO.bt.psa
Imports v2V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports v2Plugin = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace v51toV23.UserAuth
    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV51.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As v2Plugin.CAppOption) As v2V23.Device.UserAuth.CUserInfoCollection
            Dim R As v2V23.Device.UserAuth.CUserInfoCollection
            Dim T As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection

            ' oAppOption is applied while the V30 collection is built, and the second stage
            ' receives only the converted list.
            T = v4.DataConvertV51.UnityToUnity.v51toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
            R = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(T)

            Return R
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV51.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As v2V23.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As v2Plugin.CAppOption) As Integer
            Dim R As Integer
            Dim T As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection

            ' The first stage uses CreateCollection, not a move, so the V30 list is a full
            ' conversion of sourceList; destList and intStartIndex are used only by the second
            ' stage, whose Integer result is returned unchanged.
            T = v4.DataConvertV51.UnityToUnity.v51toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
            R = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(T, destList, intStartIndex)

            Return R
        End Function

        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV51.Device.UserAuth.CUserInfo, _
                                           ByVal dest As v2V23.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As v2Plugin.CAppOption) As v2V23.Device.UserAuth.CUserInfo
            Dim R As v2V23.Device.UserAuth.CUserInfo
            Dim T As v3.DataObjectV30.Device.UserAuth.CUserInfo

            T = v4.DataConvertV51.UnityToUnity.v51toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption)
            ' dest is ByVal, so any new object the second stage creates reaches the caller only
            ' through the return value.
            R = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(T, dest)

            Return R
        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As v4.DataObjectV51.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v2V23.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As v2Plugin.CAppOption) As v2V23.Device.UserAuth.Parameter.CAuthUserSetting
            Dim R As v2V23.Device.UserAuth.Parameter.CAuthUserSetting
            Dim T As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting

            ' The first stage starts from a Nothing destination, so T carries no values from the
            ' caller's dest; dest is used only by the second stage.
            T = v4.DataConvertV51.UnityToUnity.v51toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption)
            R = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(T, dest)
            Return R
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2V23.Device.UserAuth.Parameter.CTypeCounter) As v2V23.Device.UserAuth.Parameter.CTypeCounter
            Dim R As v2V23.Device.UserAuth.Parameter.CTypeCounter
            Dim T As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

            ' Counter conversion takes no application options at either stage.
            T = v4.DataConvertV51.UnityToUnity.v51toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
            R = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(T, dest)

            Return R
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV51.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2V23.Device.UserAuth.Parameter.CSizeCounter) As v2V23.Device.UserAuth.Parameter.CSizeCounter
            Dim R As v2V23.Device.UserAuth.Parameter.CSizeCounter
            Dim T As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

            T = v4.DataConvertV51.UnityToUnity.v51toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
            R = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(T, dest)

            Return R
        End Function
    End Class
End Namespace
