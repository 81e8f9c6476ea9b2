' Converts V345 user records, user lists and their authentication-user settings and counters to
' V23. Every method is a two-stage chain. The V345-to-V30 converter produces an intermediate V30
' object, and the V30-to-V23 converter turns it into the V23 result. No state is shared between
' calls, and the class maps no fields itself.
Imports DRADEVIO.bt.psa.v4
Namespace V345toV23.UserAuth
Public Class CUser
    Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV345.Device.UserAuth.CUserInfoCollection) As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
        Return v4.DataConvertV345.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection( _
                    v4.DataConvertV345.UnityToUnity.V345toV30.UserAuth.CUser.CreateCollection(sourceList))
    End Function

    ''' <summary>
    ''' A complete V30 collection is built from sourceList before any V23 item is written. The
    ''' Integer that the V30-to-V23 move reports for destList from intStartIndex is returned as is.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV345.Device.UserAuth.CUserInfoCollection, ByRef destList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
        Return v4.DataConvertV345.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection( _
                    v4.DataConvertV345.UnityToUnity.V345toV30.UserAuth.CUser.CreateCollection(sourceList), _
                    destList, _
                    intStartIndex)
    End Function

    ''' <summary>
    ''' Here dest is ByVal, while the setting and counter methods take it ByRef. A replacement
    ''' object built in the second step reaches the caller only through the returned value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV345.Device.UserAuth.CUserInfo, ByVal dest As v2.DataObjectV23.Device.UserAuth.CUserInfo) As v2.DataObjectV23.Device.UserAuth.CUserInfo
        Return v4.DataConvertV345.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem( _
                    v4.DataConvertV345.UnityToUnity.V345toV30.UserAuth.CUser.ConvertItem(source, Nothing), _
                    dest)
    End Function

    ''' <summary>
    ''' Nothing is passed as the intermediate target, so the caller's dest reaches only the
    ''' V30-to-V23 step.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As v4.DataObjectV345.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting) As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
        Return v4.DataConvertV345.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting( _
                    v4.DataConvertV345.UnityToUnity.V345toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), _
                    dest)
    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        Return v4.DataConvertV345.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter( _
                    v4.DataConvertV345.UnityToUnity.V345toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), _
                    dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV345.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        Return v4.DataConvertV345.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter( _
                    v4.DataConvertV345.UnityToUnity.V345toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), _
                    dest)
    End Function
End Class
End Namespace
