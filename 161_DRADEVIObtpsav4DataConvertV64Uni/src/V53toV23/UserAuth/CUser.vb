' Converts user data from V53 to V23 through an intermediate V30 object. The V53-to-V30 CUser
' converter is the first hop and the V30-to-V23 one is the second. For collections, items and auth
' user settings, oAppOption is forwarded only to the first hop, and the second hop never receives
' it, so any behaviour that depends on the option has to happen before the V30 stage. The counter
' conversions take no option and otherwise follow the same two-step order.
Imports CDataObj = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports CPDataObj = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports CTDataObj = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports CTDataConv = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports CDataConv = DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V53toV30.UserAuth
Imports CPDataConv = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth

Namespace V53toV23.UserAuth
''' <summary>
''' ユーザー型データの設定を取扱うクラス
''' </summary>
''' <remarks></remarks>
Public Class CUser

    ''' <summary>
    ''' ユーザー型データの設定をコレクション単位でコピー
    ''' </summary>
    ''' <param name="sourceList">コピー元</param>
    ''' <param name="oAppOption"></param>
    ''' <returns>コピー先</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As CDataObj.CUserInfoCollection, _
                                            ByVal oAppOption As CTDataConv.AppOption.CAppOption) _
                                                As CTDataObj.CUserInfoCollection
        Dim wDest As CPDataObj.CUserInfoCollection
        ' The first hop receives oAppOption and returns the whole V30 collection, and the second
        ' hop builds a new V23 collection from it.
        wDest = CDataConv.CUser.CreateCollection(sourceList, oAppOption)
        Return CPDataConv.CUser.CreateCollection(wDest)
    End Function

    ''' <summary>
    ''' ユーザー型データをリストへコピーする(IDのみ)
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="destList"></param>
    ''' <param name="intStartIndex"></param>
    ''' <param name="oAppOption"></param>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As CDataObj.CUserInfoCollection, _
                                          ByRef destList As CTDataObj.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal oAppOption As CTDataConv.AppOption.CAppOption) As Integer
        Dim wDest As CPDataObj.CUserInfoCollection
        ' As in CTrack.MoveCollection, the first hop creates a full V30 collection instead of
        ' moving into one. The caller's destList and intStartIndex reach only the second hop,
        ' whose Integer result is returned.
        wDest = CDataConv.CUser.CreateCollection(sourceList, oAppOption)
        Return CPDataConv.CUser.MoveCollection(wDest, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' ユーザー型データの設定をコピー
    ''' </summary>
    ''' <param name="source">コピー元</param>
    ''' <param name="dest">コピー先</param>
    ''' <param name="oAppOption"></param>
    ''' <returns>コピー先</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As CDataObj.CUserInfo, _
                                       ByVal dest As CTDataObj.CUserInfo, _
                                       ByVal oAppOption As CTDataConv.AppOption.CAppOption) As CTDataObj.CUserInfo
        Dim wDest As CPDataObj.CUserInfo
        ' Nothing is passed as the V30 destination, so the intermediate is whatever this hop
        ' returns. Because dest is ByVal here, any object created downstream reaches the caller
        ' only through the return value, unlike ConvertAuthUserSetting, where dest is ByRef.
        wDest = CDataConv.CUser.ConvertItem(source, Nothing, oAppOption)
        Return CPDataConv.CUser.ConvertItem(wDest, dest)
    End Function

    ''' <summary>
    ''' ユーザー認証設定をコピーする
    ''' </summary>
    ''' <param name="source">コピー元</param>
    ''' <param name="dest">コピー先</param>
    ''' <param name="oAppOption"></param>
    ''' <returns>コピー先</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As CDataObj.Parameter.CAuthUserSetting, _
                                                  ByRef dest As CTDataObj.Parameter.CAuthUserSetting, _
                                                  ByVal oAppOption As CTDataConv.AppOption.CAppOption) As CTDataObj.Parameter.CAuthUserSetting
        Dim wDest As CPDataObj.Parameter.CAuthUserSetting
        ' Auth user settings are the only parameter type in this class whose first hop also takes
        ' oAppOption. The counters below do without it.
        wDest = CDataConv.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption)
        Return CPDataConv.CUser.ConvertAuthUserSetting(wDest, dest)
    End Function

    ''' <summary>
    ''' タイプ別集計のデータをコピーする
    ''' </summary>
    ''' <param name="source">コピー元</param>
    ''' <param name="dest">コピー先</param>
    ''' <returns>コピー先</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As CDataObj.Parameter.CTypeCounter, ByRef dest As CTDataObj.Parameter.CTypeCounter) As CTDataObj.Parameter.CTypeCounter
        Dim wDest As CPDataObj.Parameter.CTypeCounter
        ' The type counter goes through CUser's own counter converters, not CTrack's, even though
        ' the parameter types are the same.
        wDest = CDataConv.CUser.ConvertTypeCounter(source, Nothing)
        Return CPDataConv.CUser.ConvertTypeCounter(wDest, dest)
    End Function

    ''' <summary>
    ''' サイズ別集計のデータをコピーする
    ''' </summary>
    ''' <param name="source">コピー元</param>
    ''' <param name="dest">コピー先</param>
    ''' <returns>コピー先</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As CDataObj.Parameter.CSizeCounter, ByRef dest As CTDataObj.Parameter.CSizeCounter) As CTDataObj.Parameter.CSizeCounter
        Dim wDest As CPDataObj.Parameter.CSizeCounter
        ' The size counter follows the same pattern as the type counter: a fresh intermediate,
        ' then the caller's dest passed only to the second hop.
        wDest = CDataConv.CUser.ConvertSizeCounter(source, Nothing)
        Return CPDataConv.CUser.ConvertSizeCounter(wDest, dest)
    End Function

End Class
End Namespace
