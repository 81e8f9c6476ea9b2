' Converts V4.0 user-authentication data to V4.01 in two stages and keeps no state between calls.
' Each method first runs the V40toV53 converter into a new V5.3 object or collection. It then
' passes that result to the matching V53toV401 converter together with the caller's destination.
' One new CAppOption is built per call and the same instance goes to both stages, except for the
' counter conversions, which take none.
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports Hub = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity
Imports AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V40toV401.UserAuth
    ''' <summary>V4.0 users to V4.01 through V5.3, with a default CAppOption for the hub.</summary>
    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As V40.CUserInfoCollection) As V401.CUserInfoCollection
            Dim oAppOption As New AppOption.CAppOption
            ' The V5.3 collection exists only as a temporary hand-off between the two stages and
            ' is not kept.
            Return Hub.V53toV401.UserAuth.CUser.CreateCollection(Hub.V40toV53.UserAuth.CUser.CreateCollection(sourceList, oAppOption), oAppOption)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As V40.CUserInfoCollection, ByRef destList As V401.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim oAppOption As New AppOption.CAppOption
            ' Only the first stage creates a new collection; the second writes into the caller's
            ' destList from intStartIndex, and its count is returned unchanged.
            Return Hub.V53toV401.UserAuth.CUser.MoveCollection(Hub.V40toV53.UserAuth.CUser.CreateCollection(sourceList, oAppOption), destList, intStartIndex, oAppOption)
        End Function

        Public Shared Function ConvertItem(ByVal source As V40.CUserInfo, ByVal dest As V401.CUserInfo) As V401.CUserInfo
            Dim oAppOption As New AppOption.CAppOption
            ' A new V5.3 CUserInfo is the stage-one target, so the caller's dest is touched only
            ' by the V53toV401 stage.
            Return Hub.V53toV401.UserAuth.CUser.ConvertItem(Hub.V40toV53.UserAuth.CUser.ConvertItem(source, New V53.CUserInfo, oAppOption), dest, oAppOption)
        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As V40.Parameter.CAuthUserSetting, ByRef dest As V401.Parameter.CAuthUserSetting) As V401.Parameter.CAuthUserSetting
            Dim oAppOption As New AppOption.CAppOption
            Return Hub.V53toV401.UserAuth.CUser.ConvertAuthUserSetting(Hub.V40toV53.UserAuth.CUser.ConvertAuthUserSetting(source, New V53.Parameter.CAuthUserSetting, oAppOption), dest, oAppOption)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As V40.Parameter.CTypeCounter, ByRef dest As V401.Parameter.CTypeCounter) As V401.Parameter.CTypeCounter
            ' Counter conversions pass no CAppOption, so no default option object is created for
            ' them.
            Return Hub.V53toV401.UserAuth.CUser.ConvertTypeCounter(Hub.V40toV53.UserAuth.CUser.ConvertTypeCounter(source, New V53.Parameter.CTypeCounter), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As V40.Parameter.CSizeCounter, ByRef dest As V401.Parameter.CSizeCounter) As V401.Parameter.CSizeCounter
            Return Hub.V53toV401.UserAuth.CUser.ConvertSizeCounter(Hub.V40toV53.UserAuth.CUser.ConvertSizeCounter(source, New V53.Parameter.CSizeCounter), dest)
        End Function

    End Class
End Namespace
