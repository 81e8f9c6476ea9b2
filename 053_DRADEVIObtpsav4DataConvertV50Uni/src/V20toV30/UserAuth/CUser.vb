' Converts user-authentication data from the 2.0 data objects to the 3.0 ones by chaining two
' existing converters, with no field mapping of its own. Every method first sends its input
' through the 2.0-to-2.3 converter of the same name. It then hands that 2.3 result to the
' 2.3-to-3.0 converter and returns what that converter returns. The class keeps no state, so the
' methods can be called in any order. Each call builds its own 2.3 intermediate, which is dropped
' once the second stage returns.
Option Strict On
Option Explicit On
Imports Microsoft.VisualBasic
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Namespace V20toV30.UserAuth
    ''' <summary>
    ''' UserAuth Information（変換元2.0）
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser
        ''' <summary>
        ''' Collection作成
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV2.Device.UserAuth.CUserInfoCollection) As DataObjectV30.Device.UserAuth.CUserInfoCollection
            '2.0から2.3へ変換
            Dim dataV23 As DataObjectV23.Device.UserAuth.CUserInfoCollection = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)
            '2.3から3.0へ変換
            Return DataConvertV50.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(dataV23)

        End Function
        ''' <summary>
        ''' Unlike CreateCollection, this method uses MoveCollection only at the second stage. The
        ''' first stage always converts the whole source list into a fresh 2.3 collection, and the
        ''' start index is passed untouched to the second stage along with the destination list.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV2.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DataObjectV30.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            '2.0から2.3へ変換
            Dim dataV23 As DataObjectV23.Device.UserAuth.CUserInfoCollection
            dataV23 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)

            ' The integer from the 2.3-to-3.0 MoveCollection is returned unchanged. Because
            ' destList is ByRef here, a ByRef reassignment of the list by that stage also reaches
            ' the caller's variable.
            Return DataConvertV50.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(dataV23, destList, intStartIndex)
        End Function
        ''' <summary>
        ''' UserInfoの変換
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">戻り先変換後データ</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV2.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DataObjectV30.Device.UserAuth.CUserInfo) _
                                           As DataObjectV30.Device.UserAuth.CUserInfo
            ' The 2.3 placeholder starts as Nothing and is overwritten with the stage's return
            ' value. Only the returned object is carried forward, whatever the first stage does
            ' with its destination argument.
            Dim data231 As DataObjectV23.Device.UserAuth.CUserInfo = Nothing
            data231 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, data231)
            ' dest is taken ByVal, so if the second stage substitutes a different object, the
            ' caller's variable is not changed. Callers must use the returned CUserInfo.
            Return DataConvertV50.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(data231, dest)
        End Function
        ''' <summary>
        ''' UserAuth Information 変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換後に使用するプロパティ</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV2.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                ByRef dest As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting) _
                                                As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            '2.0から2.3へ変換 
            Dim data231 As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            ' Same two-step pattern as ConvertItem, but dest is ByRef here, so the caller's own
            ' variable is forwarded to the final stage.
            data231 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, data231)

            Return DataConvertV50.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(data231, dest)

        End Function
        ''' <summary>
        ''' Type Counter変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換後に使用するプロパティ</param>
        ''' <returns>変換後 TypeCounter</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV2.Device.UserAuth.Parameter.CTypeCounter, _
                                             ByRef dest As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) _
                                             As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            '2.0から2.3へ変換
            Dim data231 As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            data231 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, data231)
            ' Only this final stage sees dest. The first stage always starts from a Nothing
            ' destination, so the caller's object plays no part in building the 2.3 intermediate.
            Return DataConvertV50.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(data231, dest)

        End Function
        ''' <summary>
        ''' Size Counter変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先で使用するプロパティ</param>
        ''' <returns>変換後 SizeCounter</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV2.Device.UserAuth.Parameter.CSizeCounter, _
                                             ByRef dest As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) _
                                             As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

            Dim data231 As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            '2.0から2.3へ変換
            data231 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, data231)
            ' This wrapper adds no check of its own, so a Nothing source is handled only as the
            ' two called converters handle it.
            Return DataConvertV50.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(data231, dest)

        End Function

    End Class
End Namespace
