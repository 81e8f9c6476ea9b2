Imports V20toV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports v2Device = DRADEVIO.bt.psa.v2.DataObject.Device
Imports v2_3 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports v3_0 = DRADEVIO.bt.psa.v3.DataObjectV30.Device


Namespace V20toV30.UserAuth
    ''' <summary>
    ''' List converter for UserInfoCollection class.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' Create new v3.0 userInfoCollection object from v2.0 data.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v2Device.UserAuth.CUserInfoCollection) As v3_0.UserAuth.CUserInfoCollection
            ' This class stops at v3.0, as its namespace says. It has two steps: v2.0 to v2.3,
            ' then v2.3 to v3.0.
            Dim objConvertList As v3_0.UserAuth.CUserInfoCollection = _
                 V23toV30.UserAuth.CUser.CreateCollection( _
                     V20toV23.UserAuth.CUser.CreateCollection(sourceList))
            Return objConvertList
        End Function
        ''' <summary>
        ''' Move v2.0 data into v3.0 UserInfoCollection object.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v2Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As v3_0.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' Only the v2.0-to-v2.3 step creates a new collection. The v2.3-to-v3.0 step moves it
            ' into destList from intStartIndex, and its result is returned.
            Dim objDestList As v2_3.UserAuth.CUserInfoCollection = _
               V20toV23.UserAuth.CUser.CreateCollection(sourceList)
            Return V23toV30.UserAuth.CUser.MoveCollection(objDestList, destList, intStartIndex)
        End Function
        ''' <summary>
        ''' v2.0 item class convert into v3.0 item class.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2Device.UserAuth.CUserInfo, _
                                            ByVal dest As v3_0.UserAuth.CUserInfo) As v3_0.UserAuth.CUserInfo
            ' dest is ByVal here, unlike in the other converters. If the final step replaces the
            ' object, the caller's variable is unchanged, so use the return value.
            Return V23toV30.UserAuth.CUser.ConvertItem( _
                    V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), dest)
        End Function
        ''' <summary>
        ''' change user's settings from data object v2.0 to v3.0.
        ''' </summary>
        ''' <param name="source">Object in v2.0 (source)</param>
        ''' <param name="dest">Object in v3.0 (destination)</param>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v2Device.UserAuth.Parameter.CAuthUserSetting, _
            ByRef dest As v3_0.UserAuth.Parameter.CAuthUserSetting) As v3_0.UserAuth.Parameter.CAuthUserSetting

            ' The v2.3 intermediate gets Nothing as destination, so only the v3.0 step receives
            ' dest.
            Return V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
                    V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), dest)

        End Function
        ''' <summary>
        ''' change TypeCounter value from data object v2.0 to v3.0.
        ''' </summary>
        ''' <param name="source">Object in v2.0 (source)</param>
        ''' <param name="dest">Object in v3.0 (destination)</param>
        Public Shared Function ConvertTypeCounter(ByVal source As v2Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As v3_0.UserAuth.Parameter.CTypeCounter) As v3_0.UserAuth.Parameter.CTypeCounter
            ' Type counters follow the same two-step chain and the same destination rule.
            Return V23toV30.UserAuth.CUser.ConvertTypeCounter( _
                    V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest)
        End Function
        ''' <summary>
        ''' change SizeCounter value from data object v2.0 to v3.0.
        ''' </summary>
        ''' <param name="source">Object in v2.0 (source)</param>
        ''' <param name="dest">Object in v3.0 (destination)</param>
        Public Shared Function ConvertSizeCounter(ByVal source As v2Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As v3_0.UserAuth.Parameter.CSizeCounter) As v3_0.UserAuth.Parameter.CSizeCounter

            ' Size counters follow the same two-step chain; only the v3.0 step receives dest.
            Return V23toV30.UserAuth.CUser.ConvertSizeCounter( _
                    V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest)
        End Function

    End Class
End Namespace
