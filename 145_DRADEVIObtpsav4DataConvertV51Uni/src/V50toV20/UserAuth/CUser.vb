' Converts V5.0 user data (user lists, single users, auth-user settings, and type and size
' counters) to V2.0 through three nested converters: V5.0 to V3.0, V3.0 to V2.3, and V2.3 to V2.0.
' The application option goes only to the V5.0 to V3.0 stage, and the counter methods take none.
' The inner stages always receive Nothing as their destination. The caller's destination is used
' only by the outermost stage.
Imports DataObject20UserAuth = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DataObject50UserAuth = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth

Imports DataObject30UserAuth = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DataObjectV23UserAuth = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth

Imports DataConvert30UserAuth = DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V30toV23.UserAuth
Imports DataConvertV23UserAuth = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth

Imports DataConvert53UserAuth = DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V50toV30.UserAuth
Imports DataConvert50UserAuth = DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V50toV30.UserAuth

Namespace V50toV20.UserAuth
    Public Class CUser
        ''' <summary>コレクションのデータオブジェクトの変換</summary>
        ''' <remarks>List(of CUserInfoV50) --> List(of CUserInfo)</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObject50UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObject20UserAuth.CUserInfoCollection
            ' oAppOption affects only the first conversion. The V3.0 and V2.3 results are new
            ' collections that exist only inside this call.
            Return DataConvertV23UserAuth.CUser.CreateCollection(DataConvert30UserAuth.CUser.CreateCollection(DataConvert53UserAuth.CUser.CreateCollection(sourceList, oAppOption)))
        End Function

        '2009.08.05 for UserList Bug No.1019　START
        Public Shared Function MoveCollection(ByVal sourceList As DataObject50UserAuth.CUserInfoCollection, ByRef destList As DataObject20UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            ' The complete source list is turned into a V2.3 collection before anything is moved,
            ' so the cost does not depend on intStartIndex. The V2.3 to V2.0 MoveCollection then
            ' works on destList starting at intStartIndex and returns the Integer passed back
            ' here.
            Return DataConvertV23UserAuth.CUser.MoveCollection(DataConvert30UserAuth.CUser.CreateCollection(DataConvert53UserAuth.CUser.CreateCollection(sourceList, oAppOption)), destList, intStartIndex)
        End Function
        '2009.08.05 for UserList Bug No.1019　END

        Public Shared Function ConvertItem(ByVal source As DataObject50UserAuth.CUserInfo, ByVal dest As DataObject20UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObject20UserAuth.CUserInfo
            ' dest is ByVal here, so the caller's variable is never replaced, even if the last
            ' stage creates a new object. Callers should keep the returned user object.
            Return DataConvertV23UserAuth.CUser.ConvertItem(DataConvert30UserAuth.CUser.ConvertItem(DataConvert53UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing), dest)
        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObject50UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObject20UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObject20UserAuth.Parameter.CAuthUserSetting
            ' The ByRef dest is passed only to the final stage, and oAppOption only to the first.
            Return DataConvertV23UserAuth.CUser.ConvertAuthUserSetting(DataConvert30UserAuth.CUser.ConvertAuthUserSetting(DataConvert53UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption), Nothing), dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DataObject50UserAuth.Parameter.CTypeCounter, ByRef dest As DataObject20UserAuth.Parameter.CTypeCounter) As DataObject20UserAuth.Parameter.CTypeCounter
            ' Counters need no application option. Only the outer stage receives the caller's
            ' destination.
            Return DataConvertV23UserAuth.CUser.ConvertTypeCounter(DataConvert30UserAuth.CUser.ConvertTypeCounter(DataConvert53UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DataObject50UserAuth.Parameter.CSizeCounter, ByRef dest As DataObject20UserAuth.Parameter.CSizeCounter) As DataObject20UserAuth.Parameter.CSizeCounter
            ' The same three-stage chain applies here, with Nothing for both intermediate
            ' destinations.
            Return DataConvertV23UserAuth.CUser.ConvertSizeCounter(DataConvert30UserAuth.CUser.ConvertSizeCounter(DataConvert53UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)
        End Function
    End Class
End Namespace
