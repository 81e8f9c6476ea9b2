' Provides the V40-to-V30 direction of user conversion, with the same member names and parameter
' lists as the V34-to-V40 CUser. Each member passes its arguments to the same-named DataConvertV40
' method and returns its result unchanged. How users are matched, which flags qualify in
' MoveCollection, and how counters are copied are decided entirely there.
Imports SrcUserAuth = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DstUserAuth = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DstCommon = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common

Namespace V40toV30.UserAuth
    ''' <summary>
    ''' Forwards each member to this class in DataConvertV40.
    ''' </summary>
    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As SrcUserAuth.CUserInfoCollection) As DstUserAuth.CUserInfoCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.UserAuth.CUser.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' destList and intStartIndex are passed through unchanged. The returned count, and any
        ''' entries changed, come from DataConvertV40.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As SrcUserAuth.CUserInfoCollection, ByRef destList As DstUserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest is ByVal here, so if the called method creates a new user, only the return value
        ''' brings it back.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As SrcUserAuth.CUserInfo, ByVal dest As DstUserAuth.CUserInfo) As DstUserAuth.CUserInfo
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.UserAuth.CUser.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' What happens with a Nothing source or dest in the setting and counter conversions is
        ''' decided by DataConvertV40.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As SrcUserAuth.Parameter.CAuthUserSetting, ByRef dest As DstUserAuth.Parameter.CAuthUserSetting) As DstUserAuth.Parameter.CAuthUserSetting
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As SrcUserAuth.Parameter.CTypeCounter, ByRef dest As DstUserAuth.Parameter.CTypeCounter) As DstUserAuth.Parameter.CTypeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.UserAuth.CUser.ConvertTypeCounter(source, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As SrcUserAuth.Parameter.CSizeCounter, ByRef dest As DstUserAuth.Parameter.CSizeCounter) As DstUserAuth.Parameter.CSizeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.UserAuth.CUser.ConvertSizeCounter(source, dest)
        End Function
    End Class
End Namespace
