' Converts v2 plugin user data (user info collections, single users, authentication user settings,
' and type and size counters) to V30 data objects. Each method converts its source to the V23 form
' with the V20-to-V23 converter, passing Nothing as the target. It then gives that V23 object,
' together with any caller destination or start index, to the matching V23-to-V30 converter under
' DataConvertV63 and returns that converter's result.
Imports plugin = DRADEVIO.bt.psa.v2.DataObject
Imports dataObjV50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports dataObjV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30

Namespace V20toV30.UserAuth
    Public Class CUser
        Public Sub New()

        End Sub


        ''' <summary>
        ''' The V23 collection is only a temporary bridge; the caller gets back just the V30
        ''' collection built by the second stage.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As plugin.Device.UserAuth.CUserInfoCollection) As dataObjV30.Device.UserAuth.CUserInfoCollection
            Dim objDataPreV30 As DataObjV23.Device.UserAuth.CUserInfoCollection
            objDataPreV30 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)
            Return DataConvertV63.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(objDataPreV30)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As plugin.Device.UserAuth.CUserInfoCollection, ByRef destList As dataObjV30.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim objDataPreV30 As DataObjV23.Device.UserAuth.CUserInfoCollection
            ' The first stage uses CreateCollection rather than a move, so the whole source list
            ' becomes a new V23 collection. That collection, destList and intStartIndex then go to
            ' the second stage's MoveCollection, whose Integer result is returned unchanged.
            objDataPreV30 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)
            Return DataConvertV63.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(objDataPreV30, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Here dest is ByVal, unlike the ByRef dest of the setting and counter converters below.
        ''' If the second stage assigns a new object to its dest, the caller's variable keeps its
        ''' old reference, so use the returned value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As plugin.Device.UserAuth.CUserInfo, ByVal dest As dataObjV30.Device.UserAuth.CUserInfo) As dataObjV30.Device.UserAuth.CUserInfo
            Dim objDataPreV30 As DataObjV23.Device.UserAuth.CUserInfo
            objDataPreV30 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing)
            Return DataConvertV63.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(objDataPreV30, dest)
        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As plugin.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As dataObjV30.Device.UserAuth.Parameter.CAuthUserSetting) As dataObjV30.Device.UserAuth.Parameter.CAuthUserSetting
            Dim objDataPreV30 As DataObjV23.Device.UserAuth.Parameter.CAuthUserSetting
            objDataPreV30 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
            Return DataConvertV63.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(objDataPreV30, dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As plugin.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As dataObjV30.Device.UserAuth.Parameter.CTypeCounter) As dataObjV30.Device.UserAuth.Parameter.CTypeCounter
            Dim objDataPreV30 As DataObjV23.Device.UserAuth.Parameter.CTypeCounter
            objDataPreV30 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
            Return DataConvertV63.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(objDataPreV30, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As plugin.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As dataObjV30.Device.UserAuth.Parameter.CSizeCounter) As dataObjV30.Device.UserAuth.Parameter.CSizeCounter
            Dim objDataPreV30 As DataObjV23.Device.UserAuth.Parameter.CSizeCounter
            objDataPreV30 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
            Return DataConvertV63.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(objDataPreV30, dest)
        End Function
    End Class
End Namespace
