' Converts V3.4 user-authentication objects to the V30 format by composing two converters: each
' method first runs the V34toV40 conversion of the same name, then feeds its V40 result to the
' matching V40toV30 method and returns that method's result. No field is read or written here, so
' every rule on empty input, dest handling and edit flags comes from those two steps. The first
' step of each item-level method is given Nothing as its dest, so the intermediate V40 object is
' never one the caller passed in.
Imports SrcUserAuth = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports DstUserAuth = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common
Imports DstCommon = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common

Namespace V34toV30.UserAuth
    ''' <summary>
    ''' V3.4 data reaches V30 through V4.0: this part's V34toV40 step, then the V40toV30 step.
    ''' </summary>
    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As SrcUserAuth.CUserInfoCollection) As DstUserAuth.CUserInfoCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.UserAuth.CUser.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' The whole source list is converted to a new V40 collection before the move. The V40toV30
        ''' step then selects from that collection and writes into destList, and its return value is
        ''' passed back unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As SrcUserAuth.CUserInfoCollection, ByRef destList As DstUserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.UserAuth.CUser.MoveCollection(DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.UserAuth.CUser.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest is taken ByVal here, so the caller should use the returned object rather than
        ''' expect its own variable to change.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As SrcUserAuth.CUserInfo, ByVal dest As DstUserAuth.CUserInfo) As DstUserAuth.CUserInfo
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.UserAuth.CUser.ConvertItem(source, Nothing), dest)
        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As SrcUserAuth.Parameter.CAuthUserSetting, ByRef dest As DstUserAuth.Parameter.CAuthUserSetting) As DstUserAuth.Parameter.CAuthUserSetting
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As SrcUserAuth.Parameter.CTypeCounter, ByRef dest As DstUserAuth.Parameter.CTypeCounter) As DstUserAuth.Parameter.CTypeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As SrcUserAuth.Parameter.CSizeCounter, ByRef dest As DstUserAuth.Parameter.CSizeCounter) As DstUserAuth.Parameter.CSizeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest)
        End Function
    End Class
End Namespace
