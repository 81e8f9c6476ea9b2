' Converts authenticated-user data from v2.0 to v3.22: the user-info items and collections, plus
' the auth-user setting, type counter and size counter parameters. Each goes through the route
' v2.0 to v2.3, v2.3 to v4.0, then v4.0 to v3.22, using the CUser converter at every step. Only
' the last step of each chain receives the caller's target or start index, and the v2.3 and v4.0
' objects exist only as locals. The methods are shared and stateless, so no call order is
' required.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V23toV40.UserAuth

Namespace V20toV322.UserAuth
    Public Class CUser
#Region "Device"

        ''' <summary>
        ''' ConvertCollection
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObject.Device.UserAuth.CUserInfoCollection) As DataObjectV322.Device.UserAuth.CUserInfoCollection
            ' The v2.3 list is converted up to v4.0 first, because the v3.22 collection is
            ' produced only from a v4.0 one here.
            Dim cUserConvertB1 As [DataObjectV40].Device.UserAuth.CUserInfoCollection
            cUserConvertB1 = V23toV40.UserAuth.CUser.CreateCollection(V20toV23.UserAuth.CUser.CreateCollection(sourceList))
            Dim userList As DataObjectV322.Device.UserAuth.CUserInfoCollection
            ' The v4.0-to-v3.22 step creates the returned collection; the source list itself is
            ' only read by the first step.
            userList = V40toV322.UserAuth.CUser.CreateCollection(cUserConvertB1)
            Return userList
        End Function

        ''' <summary>
        ''' ConvertCollection
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObject.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DataObjectV322.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Dim userList As [DataObjectV23].Device.UserAuth.CUserInfoCollection
            ' The whole source list passes through v2.3 and v4.0 before anything is moved, so
            ' intStartIndex plays no part until the last call.
            userList = V20toV23.UserAuth.CUser.CreateCollection(sourceList)
            Dim cUserConvertB As [DataObjectV40].Device.UserAuth.CUserInfoCollection
            cUserConvertB = V23toV40.UserAuth.CUser.CreateCollection(userList)
            ' The count or position returned comes from the v4.0-to-v3.22 move unchanged, and
            ' destList is passed on by reference to that step.
            MoveCollection = V40toV322.UserAuth.CUser.MoveCollection(cUserConvertB, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' ConvertItem
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObject.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DataObjectV322.Device.UserAuth.CUserInfo) As DataObjectV322.Device.UserAuth.CUserInfo
            ' dest is ByVal, so a reassignment inside the final step does not reach the caller's
            ' variable; only the returned user info carries it.
            Dim userInfoV40 As [DataObjectV40].Device.UserAuth.CUserInfo
            Dim userInfoV23 As [DataObjectV23].Device.UserAuth.CUserInfo
            ' Passing Nothing as the v2.3 target leaves the first step to supply its own object,
            ' which then feeds the v4.0 conversion.
            userInfoV23 = Nothing
            userInfoV40 = V23toV40.UserAuth.CUser.ConvertItem(V20toV23.UserAuth.CUser.ConvertItem(source, userInfoV23), Nothing)
            ' Only this step sees dest, so any existing values on it are met only by the
            ' v4.0-to-v3.22 converter.
            ConvertItem = V40toV322.UserAuth.CUser.ConvertItem(userInfoV40, dest)
        End Function
#End Region

#Region "Parameter"

        ''' <summary>
        ''' ConvertItem
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                                         ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting
            Dim settingV40 As [DataObjectV40].Device.UserAuth.Parameter.CAuthUserSetting
            Dim settingV23 As [DataObjectV23].Device.UserAuth.Parameter.CAuthUserSetting
            settingV23 = Nothing
            ' Auth-user settings follow the item chain, with Nothing as the v2.3 and v4.0 targets
            ' and dest handed by reference to the last step.
            settingV40 = V23toV40.UserAuth.CUser.ConvertAuthUserSetting(V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, settingV23), Nothing)
            ConvertAuthUserSetting = V40toV322.UserAuth.CUser.ConvertAuthUserSetting(settingV40, dest)
        End Function

        ''' <summary>
        ''' ConvertItem
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                         ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter
            Dim counterV40 As [DataObjectV40].Device.UserAuth.Parameter.CTypeCounter
            Dim counterV23 As [DataObjectV23].Device.UserAuth.Parameter.CTypeCounter
            counterV23 = Nothing
            ' These counters go through the CUser converters at each step, so changing how user
            ' counters map does not affect the tracking ones.
            counterV40 = V23toV40.UserAuth.CUser.ConvertTypeCounter(V20toV23.UserAuth.CUser.ConvertTypeCounter(source, counterV23), Nothing)
            ConvertTypeCounter = V40toV322.UserAuth.CUser.ConvertTypeCounter(counterV40, dest)
        End Function

        ''' <summary>
        ''' ConvertItem
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                         ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter
            Dim counterV40 As [DataObjectV40].Device.UserAuth.Parameter.CSizeCounter
            Dim counterV23 As [DataObjectV23].Device.UserAuth.Parameter.CSizeCounter
            counterV23 = Nothing
            ' Size counters use the same three steps; the v2.3 local is Nothing only so it can be
            ' passed as the first step's empty target.
            counterV40 = V23toV40.UserAuth.CUser.ConvertSizeCounter(V20toV23.UserAuth.CUser.ConvertSizeCounter(source, counterV23), Nothing)
            ConvertSizeCounter = V40toV322.UserAuth.CUser.ConvertSizeCounter(counterV40, dest)
        End Function

#End Region


    End Class
End Namespace
