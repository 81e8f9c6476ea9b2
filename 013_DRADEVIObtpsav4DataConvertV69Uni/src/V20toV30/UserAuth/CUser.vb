' Lifts v2.0 user-authentication user data to v3.0 through an intermediate v2.3 form: single user
' records, their collections, the auth-user setting, and type and size counters. Each method calls
' the V20toV23 converter on its input. It then calls the same-named V23toV30 method under
' bt.psa.v4.DataConvertV69 on that result and returns what the second call returns. The class
' keeps no state, and the caller's destination, where there is one, is handed only to the second
' call.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V20toV30.UserAuth
    Public Class CUser
        Public Overloads Shared Function CreateCollection(ByVal sourceList As bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection) As bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection

            ' No destination is involved: the v2.3 collection built from sourceList is the only
            ' input to the v3.0 CreateCollection.
            Dim objV23 As bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)
            Return bt.psa.v4.DataConvertV69.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(objV23)

        End Function

#Region "移動"
        '----------------------------------------------------------------------
        ' 機能：情報リストのウトプットリストへの移動
        ' 機能説明：情報リストからアウトプットリストへ情報の移動を行う
        ' 
        ' 備考：
        ' 
        ' 
        ' 戻り値： 移動した要素数
        '----------------------------------------------------------------------
        Public Overloads Shared Function MoveCollection(ByVal sourceList As bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' The intermediate comes from CreateCollection, not a move, so sourceList is converted
            ' to v2.3 in full before any element is moved; intStartIndex is passed to the second
            ' step as given.
            Dim objV23 As bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)

            Return bt.psa.v4.DataConvertV69.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(objV23, destList, intStartIndex)

        End Function
#End Region

        ''' <summary>
        ''' dest is ByVal in this overload, so the caller gets the v3.0 user only through the return
        ''' value; any reference the second step assigns to its dest stays inside the call.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo) As bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo

            Dim objV23 As bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo = bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing)

            Return bt.psa.v4.DataConvertV69.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(objV23, dest)

        End Function
        ''' <summary>
        ''' The auth-user setting, like the counters below, takes dest ByRef and passes the caller's
        ''' variable straight to the v2.3 to v3.0 step.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting) As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            Dim objV23 As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)

            Return bt.psa.v4.DataConvertV69.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(objV23, dest)
        End Function
        Public Shared Function ConvertTypeCounter(ByVal source As bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Dim objV23 As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing)

            Return bt.psa.v4.DataConvertV69.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(objV23, dest)
        End Function
        Public Shared Function ConvertSizeCounter(ByVal source As bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Dim objV23 As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing)

            Return bt.psa.v4.DataConvertV69.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(objV23, dest)
        End Function

    End Class

End Namespace
