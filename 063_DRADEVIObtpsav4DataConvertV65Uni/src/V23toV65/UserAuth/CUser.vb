' Converts user-authentication user data from the DataObjectV23 model to the DataObjectV65 model.
' It chains the V23toV30 CUser converter into the V30toV65 CUser converter, with a DataObjectV30
' object as a short-lived local between them. The application options object oAppOption goes only
' into the second hop, never the first, so anything that depends on the options is decided during
' the V30-to-V65 step. The type and size counter conversions take no options at all. Nothing is
' shared between calls, and no method depends on another having run first.
Namespace V23toV65.UserAuth
''' <summary>
''' Every member is Shared and the class keeps no fields, so there is nothing to set up before
''' calling it.
''' </summary>
Public Class CUser

#Region "UserInfo"
    ''************************************************************************************
    ''' <summary>
    ''' UserInfoオブジェクトコレクションから6.5オブジェクトコレクションへの変換処理
    ''' </summary>
    ''' <param name="sourceList">変換元オブジェクトコレクション</param>
    ''' <returns>変換後データオブジェクトコレクション</returns>
    ''' <history>v2.000  2014.02.28  V2.0初版
    '''          v2.060  2014.05.09  RC Patch Start Dokodemo
    ''' </history>
    ''************************************************************************************
    Public Shared Function CreateCollection(ByVal sourceList As psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV65.Device.UserAuth.CUserInfoCollection

        ' The first hop receives only the source list; oAppOption plays no part in building the
        ' DataObjectV30 collection.
        Dim tmpResult As psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
        ' The options are applied here. Two calls with the same source but different oAppOption
        ' values can therefore differ only through the V30toV65 stage.
        Dim ret As v4.DataObjectV65.Device.UserAuth.CUserInfoCollection = v4.DataConvertV65.UnityToUnity.V30toV65.UserAuth.CUser.CreateCollection(tmpResult, oAppOption)

        Return ret
    End Function
    ''************************************************************************************
    ''' <summary>
    ''' UserInfoコレクション変換処理
    ''' </summary>
    ''' <param name="sourceList">変換元UserInfoCollectionオブジェクト一覧</param>
    ''' <param name="destList">変換後UserInfoオブジェクト一覧</param>
    ''' <param name="intStartIndex">設定を始める位置</param>
    ''' <returns>設定終了された位置</returns>
    ''' <history>v2.000  2014.02.28  V2.0初版
    '''          v2.060  2014.05.09  RC Patch Start Dokodemo
    ''' </history>
    Public Shared Function MoveCollection(ByVal sourceList As psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                     ByRef destList As v4.DataObjectV65.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

        ' The full source list is first converted into a new DataObjectV30 collection with
        ' CreateCollection. Only the second hop writes into destList, starting at intStartIndex,
        ' with oAppOption passed alongside.
        Dim tmpResult As psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
        ' The position returned is the V30toV65 MoveCollection's own result. Because destList is
        ' ByRef, any collection assigned to it along the way is the one the caller holds
        ' afterward.
        Return v4.DataConvertV65.UnityToUnity.V30toV65.UserAuth.CUser.MoveCollection(tmpResult, destList, intStartIndex, oAppOption)

    End Function

    ''************************************************************************************
    ''' <summary>
    ''' UserInfoオブジェクト変換
    ''' </summary>
    ''' <param name="source">変換元UserInfoオブジェクト</param>
    ''' <param name="dest">変換先UserInfoオブジェクト</param>
    ''' <returns>設定後UserInfoオブジェクト</returns>
    ''' <history>v2.000  2014.02.28  V2.0初版
    '''          v2.060  2014.05.09  RC Patch Start Dokodemo
    ''' </history>
    ''************************************************************************************
    Public Shared Function ConvertItem(ByVal source As psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, _
                                       ByVal dest As v4.DataObjectV65.Device.UserAuth.CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV65.Device.UserAuth.CUserInfo

        ' Nothing is passed as the intermediate target, so the DataObjectV30 user is whatever the
        ' first hop returns. oAppOption is not given to that hop.
        Dim tmpResult As psa.v3.DataObjectV30.Device.UserAuth.CUserInfo = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)
        ' dest is ByVal. If the V30toV65 stage returns an object other than dest, the caller sees
        ' it only through the return value, not through its own variable.
        Dim ret As v4.DataObjectV65.Device.UserAuth.CUserInfo = v4.DataConvertV65.UnityToUnity.V30toV65.UserAuth.CUser.ConvertItem(tmpResult, dest, oAppOption)

        Return ret
    End Function
#End Region

#Region "UserInfo.authUserSetting"
    ''************************************************************************************
    ''' <summary>
    ''' AuthUserSettingオブジェクト変換
    ''' </summary>
    ''' <param name="source">変換元AuthUserSettingオブジェクト</param>
    ''' <param name="dest">変換先AuthUserSettingオブジェクト</param>
    ''' <returns>設定後AuthUserSettingオブジェクト</returns>
    ''************************************************************************************
    Public Shared Function ConvertAuthUserSetting(ByVal source As  _
           psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByRef dest As v4.DataObjectV65.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV65.Device.UserAuth.Parameter.CAuthUserSetting

        Dim tmpSource As psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = source
        ' The intermediate starts as Nothing and is overwritten by the V23toV30 result, so no
        ' earlier DataObjectV30 setting is reused.
        Dim tmpDest As psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
        ' This hop does not use the caller's dest or oAppOption. Both go to the V30toV65 step
        ' next, and because dest is ByRef, a new object assigned there also reaches the caller's
        ' variable.
        tmpDest = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(tmpSource, tmpDest)

        '各変換先へ変換処理
        Return v4.DataConvertV65.UnityToUnity.V30toV65.UserAuth.CUser.ConvertAuthUserSetting(tmpDest, dest, oAppOption)
    End Function
#End Region
#Region "UserInfo.typeCounter"
    ''************************************************************************************
    ''' <summary>
    ''' TypeCounterオブジェクト変換
    ''' </summary>
    ''' <param name="source">変換元TypeCounterオブジェクト</param>
    ''' <param name="dest">変換先TypeCounterオブジェクト</param>
    ''' <returns>設定後TypeCounterオブジェクト</returns>
    Public Shared Function ConvertTypeCounter(ByVal source As  _
            psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter

        Dim tmpSource As psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = source
        ' Counters take the same two-hop path as the user setting, but neither counter converter
        ' called here is given oAppOption.
        Dim tmpDest As psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
        ' The DataObjectV30 counter produced here is the only input the second hop receives from
        ' source.
        tmpDest = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(tmpSource, tmpDest)

        ' The result is held in ret only so that it can be returned. This behaves the same as
        ' returning the call directly, as ConvertSizeCounter does.
        Dim ret As v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter = v4.DataConvertV65.UnityToUnity.V30toV65.UserAuth.CUser.ConvertTypeCounter(tmpDest, dest)

        Return ret
    End Function
#End Region

#Region "UserInfo.sizeCounter"
    ''************************************************************************************
    ''' <summary>
    ''' SizeCounterオブジェクト変換
    ''' </summary>
    ''' <param name="source">変換元SizeCounterオブジェクト</param>
    ''' <param name="dest">変換先SizeCounterオブジェクト</param>
    ''' <returns>設定後SizeCounterオブジェクト</returns>
    Public Shared Function ConvertSizeCounter(ByVal source As  _
          psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
          ByRef dest As v4.DataObjectV65.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV65.Device.UserAuth.Parameter.CSizeCounter

        Dim tmpSource As psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = source
        ' The size counter likewise goes through a fresh DataObjectV30 intermediate before the
        ' caller's ByRef dest is involved.
        Dim tmpDest As psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
        ' The second hop that follows gets this intermediate and dest. If it assigns a new counter
        ' to dest, the caller's variable changes too.
        tmpDest = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(tmpSource, tmpDest)

        '各変換先へ変換処理
        Return v4.DataConvertV65.UnityToUnity.V30toV65.UserAuth.CUser.ConvertSizeCounter(tmpDest, dest)
    End Function
#End Region

End Class
End Namespace
