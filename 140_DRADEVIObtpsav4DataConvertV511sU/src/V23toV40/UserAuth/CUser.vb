' Converts user information from the DataObjectV23 types to the DataObjectV40 types by chaining
' the DataConvertV511s V23toV30 and V30toV40 CUser converters. Whole user lists can become a new
' collection or be moved into an existing one from a start index. Single user records,
' authentication user settings, per-type counters and per-size counters are converted one object
' at a time. In every method the first stage yields a DataObjectV30 object that lives only in a
' local and is handed straight to the second stage, whose result is returned. Nothing is stored
' between calls.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V23toV40.UserAuth
#Region "UNITY_CONVERT"
    ''' -----------------------------------------------------------------------------
    ''' Project	 : V1
    ''' Class	 : CUser
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 	ユーザー情報(UC_UserInfo)関連の変換
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' 	2008/12/04	Created
    ''' </history>
    ''' -----------------------------------------------------------------------------
#End Region
    Public Class CUser

#Region "メソッド"

#Region "ユーザー情報作成"

        ''' -----------------------------------------------------------------------------
        ''' <overloads>
        ''' </overloads>
        ''' <summary>
        '''     ユーザー情報(UC_UserInfo)の作成処理
        ''' </summary>
        ''' <param name="sourceList">変換前ユーザー情報(UC_UserInfo)</param>
        ''' <returns>
        '''     作成されたユーザー情報(UC_UserInfo)
        ''' </returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>  
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CUserInfoCollection) As DataObjectV40.Device.UserAuth.CUserInfoCollection

            Dim objRetUser As DataObjectV40.Device.UserAuth.CUserInfoCollection
            ' The V23 list first becomes a complete V30 collection; how a Nothing or empty source
            ' is treated is left to that converter.
            Dim objV30User As DataObjectV30.Device.UserAuth.CUserInfoCollection = DataConvertV511s.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
            ' The V30 collection is then converted into the new V40 collection returned to the
            ' caller.
            objRetUser = DataConvertV511s.UnityToUnity.V30toV40.UserAuth.CUser.CreateCollection(objV30User)
            Return objRetUser

        End Function

        ''' -----------------------------------------------------------------------------
        ''' <overloads>
        ''' </overloads>
        ''' <summary>
        ''' ユーザー情報(UC_UserInfo)の移送処理
        ''' </summary>
        ''' <param name="sourceList">移送前ユーザー情報リスト</param>
        ''' <param name="destList">移送先ユーザー情報リスト</param>
        ''' <param name="intStartIndex">移送開始位置</param>
        ''' <returns>
        ''' インデックス
        ''' </returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>  
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV40.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer

            Dim objRetUserInfo As Integer
            ' Moving still starts with CreateCollection, so the entire V23 list is converted to a
            ' new V30 collection before anything is placed in destList.
            Dim objV30User As DataObjectV30.Device.UserAuth.CUserInfoCollection = DataConvertV511s.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)

            ' The second stage places the V30 users into the caller's destList from intStartIndex
            ' on. destList is ByRef here, so a collection that stage assigns through a ByRef
            ' parameter of its own replaces the caller's. Its integer result comes back unchanged.
            objRetUserInfo = DataConvertV511s.UnityToUnity.V30toV40.UserAuth.CUser.MoveCollection(objV30User, destList, intStartIndex)
            Return objRetUserInfo
        End Function
#End Region

#Region "アイテム情報クラス変換"

        ''' -----------------------------------------------------------------------------
        ''' <overloads>
        ''' </overloads>
        ''' <summary>
        ''' アイテム情報クラス(UC_UserInfo)の新旧変換処理
        ''' </summary>
        ''' <param name="source">変換前クラスアイテム情報クラス(UC_UserInfo)</param>
        ''' <returns>
        ''' 変換後のユーザー情報クラス(User)
        ''' </returns>
        ''' <remarks>
        ''' ユーザー情報クラス(UC_UserInfo)の新旧を変換する
        ''' </remarks>
        ''' <history>  
        ''' </history>
        ''' -----------------------------------------------------------------------------

        Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV40.Device.UserAuth.CUserInfo) As DataObjectV40.Device.UserAuth.CUserInfo

            Dim objRetUserInfo As DataObjectV40.Device.UserAuth.CUserInfo
            ' The first stage gets Nothing as its target rather than anything derived from dest,
            ' so the V23 user is converted with no existing V30 record to fill.
            Dim objV30UserInfo As DataObjectV30.Device.UserAuth.CUserInfo = DataConvertV511s.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)
            ' dest reaches only this stage. Since dest is ByVal in this method, a replacement
            ' object the stage assigns to it stays local; the caller sees the converted user only
            ' through the return value.
            objRetUserInfo = DataConvertV511s.UnityToUnity.V30toV40.UserAuth.CUser.ConvertItem(objV30UserInfo, dest)
            Return objRetUserInfo
        End Function

#End Region

#Region "認証ユーザー設定情報変換"

        ''' -----------------------------------------------------------------------------
        ''' <overloads>
        ''' </overloads>
        ''' <summary>
        ''' 認証ユーザー設定情報クラス(CAuthUserSetting)の新旧変換処理
        ''' </summary>
        ''' <param name="source">変換前クラス認証ユーザー設定情報クラス(CAuthUserSetting)</param>
        ''' <returns>
        '''     変換後の認証ユーザー設定情報クラス(CAuthUserSetting)
        ''' </returns>
        ''' <remarks>
        '''     認証ユーザー設定情報クラス(CAuthUserSetting)の新旧を変換する
        ''' </remarks>
        ''' <history>  
        ''' </history>
        ''' -----------------------------------------------------------------------------

        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting

            Dim objSource As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = source
            Dim objRetAuthUser As DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting
            Dim objV30AuthUser As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            ' The intermediate V30 authentication user setting starts as Nothing, as in the other
            ' single-object conversions here.
            Dim objV30Dest As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            objV30AuthUser = DataConvertV511s.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(objSource, objV30Dest)
            ' dest is ByRef in this method, unlike in ConvertItem, so the caller's variable itself
            ' is passed to the V30toV40 stage, and that stage's result is returned.
            objRetAuthUser = DataConvertV511s.UnityToUnity.V30toV40.UserAuth.CUser.ConvertAuthUserSetting(objV30AuthUser, dest)
            Return objRetAuthUser
        End Function

#End Region

#Region "アクセス制限ユーザー単位カウント項目存在変換"

        ''' -----------------------------------------------------------------------------
        ''' <overloads>
        ''' </overloads>
        ''' <summary>
        ''' アクセス制限ユーザー単位カウント項目存在クラス(CTypeCounter)の新旧変換処理
        ''' </summary>
        ''' <param name="source">変換前クラス種類別カウント項目存在クラス(CTypeCounter)</param>
        ''' <param name="dest">変換後クラス種類別カウント項目存在クラス(CTypeCounter)</param>
        ''' <returns>
        '''     種類別カウント項目存在クラス(CTypeCounter)
        ''' </returns>
        ''' <remarks>
        '''     種類別カウント項目存在クラス(CTypeCounter)の新旧を変換する
        ''' </remarks>
        ''' <history>  
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
            Dim objSource As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = source
            Dim objTypeCounter As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
            Dim objV30TypeCounter As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Dim objV30Dest As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            ' Uses the CUser converters. CTrack has same-named methods on the same counter types
            ' that go through the CTrack converters, so which class is called decides the path.
            objV30TypeCounter = DataConvertV511s.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(objSource, objV30Dest)
            ' The V30 per-type counter is converted into the caller's dest with no null check
            ' between the stages.
            objTypeCounter = DataConvertV511s.UnityToUnity.V30toV40.UserAuth.CUser.ConvertTypeCounter(objV30TypeCounter, dest)
            Return objTypeCounter
        End Function

#End Region

#Region "サイズ別カウント単位カウント項目存在変換"

        ''' -----------------------------------------------------------------------------
        ''' <overloads>
        ''' </overloads>
        ''' <summary>
        ''' サイズ別カウント項目存在クラス(CSizeCounter)の新旧変換処理
        ''' </summary>
        ''' <param name="source">変換前クラスサイズ別カウント項目存在クラス(CSizeCounter)</param>
        ''' <param name="dest">変換後クラスサイズ別カウント項目存在クラス(CSizeCounter)</param>
        ''' <returns>
        '''     変換後のサイズ別カウント項目存在クラス(CSizeCounter)
        ''' </returns>
        ''' <remarks>
        '''     サイズ別カウント項目存在クラス(CSizeCounter)の新旧を変換する
        ''' </remarks>
        ''' <history>  
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
            Dim objSource As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = source
            Dim objSizeCounter As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
            Dim objV30SizeCounter As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Dim objV30Dest As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            ' Per-size counters follow the same route: the V23 counter becomes a V30 counter
            ' through the CUser converter with a Nothing target.
            objV30SizeCounter = DataConvertV511s.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(objSource, objV30Dest)
            ' That V30 counter is then converted into the caller's dest, and the result is
            ' returned.
            objSizeCounter = DataConvertV511s.UnityToUnity.V30toV40.UserAuth.CUser.ConvertSizeCounter(objV30SizeCounter, dest)
            Return objSizeCounter
        End Function

#End Region

#End Region

    End Class
End Namespace
