' Converts V3.4.5 user records, auth-user settings, and type and size counters to V4.01 through
' V345toV53 and then V53toV401. Methods that need application options create one default
' CAppOption per call and give the same instance to both stages. Unlike the V4.0 and V3.4 paths,
' V53toV401 takes that instance as a trailing argument after dest or the start index.
Imports Src = DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports Dst = DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports ToV53 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V345toV53
Imports ToV401 = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V53toV401
Imports ToV53Obj = DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V345toV401.UserAuth
    ''' <summary>V3.4.5 to V4.01: User through V345toV53, V53toV401, with a default CAppOption for the V5.3 hub.</summary>
    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As Src.UserAuth.CUserInfoCollection) As Dst.UserAuth.CUserInfoCollection
            ' A default-constructed CAppOption means no caller settings reach either stage, and
            ' sharing one instance keeps both stages on the same values.
            Dim oAppOption As New AppOption.CAppOption
            Return ToV401.UserAuth.CUser.CreateCollection(ToV53.UserAuth.CUser.CreateCollection(sourceList, oAppOption), oAppOption)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As Src.UserAuth.CUserInfoCollection, ByRef destList As Dst.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim oAppOption As New AppOption.CAppOption
            ' Here the option object is the fourth argument of the V53toV401 MoveCollection, after
            ' destList and intStartIndex. Only that stage writes into destList.
            Return ToV401.UserAuth.CUser.MoveCollection(ToV53.UserAuth.CUser.CreateCollection(sourceList, oAppOption), destList, intStartIndex, oAppOption)
        End Function

        Public Shared Function ConvertItem(ByVal source As Src.UserAuth.CUserInfo, ByVal dest As Dst.UserAuth.CUserInfo) As Dst.UserAuth.CUserInfo
            Dim oAppOption As New AppOption.CAppOption
            ' dest is ByVal, so rely on the returned object rather than the caller's variable.
            Return ToV401.UserAuth.CUser.ConvertItem(ToV53.UserAuth.CUser.ConvertItem(source, New ToV53Obj.UserAuth.CUserInfo, oAppOption), dest, oAppOption)
        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As Src.UserAuth.Parameter.CAuthUserSetting, ByRef dest As Dst.UserAuth.Parameter.CAuthUserSetting) As Dst.UserAuth.Parameter.CAuthUserSetting
            Dim oAppOption As New AppOption.CAppOption
            Return ToV401.UserAuth.CUser.ConvertAuthUserSetting(ToV53.UserAuth.CUser.ConvertAuthUserSetting(source, New ToV53Obj.UserAuth.Parameter.CAuthUserSetting, oAppOption), dest, oAppOption)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As Src.UserAuth.Parameter.CTypeCounter, ByRef dest As Dst.UserAuth.Parameter.CTypeCounter) As Dst.UserAuth.Parameter.CTypeCounter
            ' Counters need no CAppOption, so none is created.
            Return ToV401.UserAuth.CUser.ConvertTypeCounter(ToV53.UserAuth.CUser.ConvertTypeCounter(source, New ToV53Obj.UserAuth.Parameter.CTypeCounter), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As Src.UserAuth.Parameter.CSizeCounter, ByRef dest As Dst.UserAuth.Parameter.CSizeCounter) As Dst.UserAuth.Parameter.CSizeCounter
            Return ToV401.UserAuth.CUser.ConvertSizeCounter(ToV53.UserAuth.CUser.ConvertSizeCounter(source, New ToV53Obj.UserAuth.Parameter.CSizeCounter), dest)
        End Function

    End Class
End Namespace
