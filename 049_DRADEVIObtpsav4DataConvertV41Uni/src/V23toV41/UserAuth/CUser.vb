' Converts user-authentication data from the V23 object model to V41 by chaining two existing
' converters. Each public method first hands its V23 input to the matching method of the V23toV30
' CUser converter. It then passes that V30 intermediate to the matching method of the V30toV41
' CUser converter and returns what that second stage gives back. Every method is Shared and keeps
' no state between calls, so they may run in any order. A caller's destination object reaches only
' the second stage, because the first stage receives Nothing or no destination at all.
Imports DRADEVIO.bt.psa.v1.DataObject
Imports DRADEVIO.bt.psa.v2.DataObject.Device
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter

Namespace V23toV41.UserAuth

    ''' <summary>
    '''CUser変換クラスを表します。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser

        ''' <summary>
        ''' CUserInfoCollectionを生成します。
        ''' </summary>
        ''' <param name="sourceList">コピー元のCUserInfoCollection</param>
        ''' <returns>生成したCUserInfoCollection</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection) As v4.DataObjectV41.Device.UserAuth.CUserInfoCollection
            ' Works in two hops: the whole V23 list becomes a V30 collection, and that collection
            ' then produces the V41 result. The V30 collection lives only for this call.
            Dim result As v4.DataObjectV41.Device.UserAuth.CUserInfoCollection
            Dim destList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
            ' No exception is caught between the hops, so a failure in either one reaches the
            ' caller. If the first hop throws, the second is never reached.
            result = v4.DataConvertV41.UnityToUnity.V30toV41.UserAuth.CUser.CreateCollection(destList)
            Return result
        End Function

        ''' <summary>
        ''' CUserInfoCollectionからCUserInfoCollectionにコピーします。
        ''' </summary>
        ''' <param name="sourceList">変換前CUserInfoCollection</param>
        ''' <param name="destList">コピー先CUserInfoCollection</param>
        ''' <param name="intStartIndex">コピー先開始位置</param>
        ''' <returns>終了インデックス</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As v4.DataObjectV41.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' The full source list is converted to V30 before anything is copied into destList, so
            ' intStartIndex plays no part in the first hop. For example, an index of 4 reaches
            ' only the second hop, and it arrives there unchanged.
            Dim result As Integer
            Dim destListV30 As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
            ' destList is handed on as this method received it. The integer returned here is
            ' exactly what the V30toV41 MoveCollection returns, with no adjustment.
            result = v4.DataConvertV41.UnityToUnity.V30toV41.UserAuth.CUser.MoveCollection(destListV30, destList, intStartIndex)
            Return result
        End Function

        ''' <summary>
        ''' CUserInfoの変換
        ''' </summary>
        ''' <param name="source">変換前CUserInfo</param>
        ''' <param name="dest">変換後CUserInfo</param>
        ''' <returns>変換後CUserInfo</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As v4.DataObjectV41.Device.UserAuth.CUserInfo) As v4.DataObjectV41.Device.UserAuth.CUserInfo
            ' Unlike the other single-object methods in this class, dest is taken ByVal here, so
            ' this method cannot replace the caller's variable. Any new object reaches the caller
            ' only through the return value.
            Dim result As v4.DataObjectV41.Device.UserAuth.CUserInfo
            ' Nothing is passed as the V30 destination, so no caller object is involved at this
            ' stage. Only the second hop receives the caller's dest.
            Dim tmp As v3.DataObjectV30.Device.UserAuth.CUserInfo = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)
            result = v4.DataConvertV41.UnityToUnity.V30toV41.UserAuth.CUser.ConvertItem(tmp, dest)
            Return result
        End Function


        ''' <summary>
        ''' CAuthUserSettingの変換
        ''' </summary>
        ''' <param name="source">変換元CAuthUserSetting</param>
        ''' <param name="dest">変換後CAuthUserSetting</param>
        ''' <returns>変換後CAuthUserSetting</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As v4.DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting) As v4.DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting
            ' The authentication user setting follows the same two-hop pattern. The V23 setting
            ' first becomes a V30 intermediate with no destination, then is converted into the
            ' caller's dest in V41 form.
            Dim result As v4.DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting
            Dim tmp As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting _
                = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
            ' dest comes in ByRef and is handed to the second hop. Whatever that hop returns is
            ' passed straight back without checks.
            result = v4.DataConvertV41.UnityToUnity.V30toV41.UserAuth.CUser.ConvertAuthUserSetting(tmp, dest)
            Return result
        End Function
        ''' <summary>
        ''' CTypeCounterの変換
        ''' </summary>
        ''' <param name="source">変換元CTypeCounter</param>
        ''' <param name="dest">変換後CTypeCounter</param>
        ''' <returns>変換後CTypeCounter</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter
            ' Type counters take the same route, and the V30 intermediate is discarded once the
            ' V41 counter is returned.
            Dim result As v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter
            Dim tmp As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
            result = v4.DataConvertV41.UnityToUnity.V30toV41.UserAuth.CUser.ConvertTypeCounter(tmp, dest)
            Return result
        End Function
        ''' <summary>
        ''' CSizeCounterの変換
        ''' </summary>
        ''' <param name="source">変換元CtypeCounter</param>
        ''' <param name="dest">変換後CtypeCounter</param>
        ''' <returns>変換後CtypeCounter</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter
            ' Mirrors ConvertTypeCounter step for step, using the size counter types at each
            ' stage.
            Dim result As v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter
            Dim tmp As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
            result = v4.DataConvertV41.UnityToUnity.V30toV41.UserAuth.CUser.ConvertSizeCounter(tmp, dest)
            Return result
        End Function
    End Class
End Namespace
