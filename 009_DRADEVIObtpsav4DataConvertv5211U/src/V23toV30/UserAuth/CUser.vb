' Exposes the V23-to-V30 conversions for user entries, user collections, authentication user
' settings and the type and size counters. Each method forwards its arguments unchanged to the
' same-named method of the same-named class in the v3 UnityToUnity converter. Nothing is stored
' between calls, so the methods can be used in any order. What a call returns, accepts or throws
' is decided entirely by that v3 converter.
Namespace V23toV30.UserAuth

    ''' <summary>
    ''' CUser Convert class
    ''' </summary>
    Public Class CUser

#Region "Unity to Unity"
        ''' <summary>
        ''' CUserInfoCollection 
        ''' </summary>
        ''' <param name="sourceList">CUserInfoCollection</param>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection) As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection

            ' The V30 collection is built and returned by the v3 CreateCollection alone.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' CUserInfoCollection 
        ''' </summary>
        ''' <param name="sourceList">CUserInfoCollection</param>
        ''' <param name="destList">CUserInfoCollection</param>
        ''' <param name="intStartIndex">int</param>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' All three arguments go straight through, and the integer result is the v3
            ' MoveCollection's own.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' CUserInfo
        ''' </summary>
        ''' <param name="source">CUserInfo</param>
        ''' <param name="dest">CUserInfo</param>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As v3.DataObjectV30.Device.UserAuth.CUserInfo) As v3.DataObjectV30.Device.UserAuth.CUserInfo

            ' dest is ByVal here while the setting and counter converters take it ByRef, so this
            ' call never replaces the caller's variable; use the returned item.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' CAuthUserSetting
        ''' </summary>
        ''' <param name="source">CAuthUserSetting</param>
        ''' <param name="dest">CAuthUserSetting</param>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting) As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting

            ' dest is passed by reference unchanged, so Nothing or an existing V30 setting may be
            ' given where the v3 converter allows it.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
        End Function

        ''' <summary>
        ''' CTypeCounter
        ''' </summary>
        ''' <param name="source">CTypeCounter</param>
        ''' <param name="dest">CTypeCounter</param>
        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

            ' Pass-through like the user setting; the result is whatever the v3 converter returns.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, dest)
        End Function

        ''' <summary>
        ''' CSizeCounter
        ''' </summary>
        ''' <param name="source">CSizeCounter</param>
        ''' <param name="dest">CSizeCounter</param>
        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

            ' Pass-through for the size counter, with dest forwarded by reference.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, dest)
        End Function
#End Region

    End Class
End Namespace
