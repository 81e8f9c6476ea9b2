' Converts v2 user-authentication data to v4.1 by chaining the v2-to-v2.3, v2.3-to-v3.0 and
' v3.0-to-v4.1 converters. It covers authentication settings, Active Directory domain info, track
' records, settings and counters, and user records with their individual settings and counters.
' Each stage's result feeds the next, and where a method takes a destination, only the final v4.1
' stage receives it. After their chains finish, the user item conversion and the user-setting
' conversion also overwrite six v4.1 function-limit flags from the single v2 IsEnableOther flag.
' The three classes are Shared-only and share no state.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity

Namespace V20toV41.UserAuth

''' <summary>
''' Converts authentication settings and domain info. Each method is a fixed three-hop chain that
''' returns whatever the v4.1 converter returns.
''' </summary>
Public Class CAuthSetting

    ''' <summary>
    ''' 単一の認証設定情報を変換する
    ''' </summary>
    ''' <param name="source">入力データ</param>
    ''' <param name="dest">出力データ　nullの場合、新しく作成される</param>
    ''' <returns>変換後データ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem( _
        ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CAuthSetting _
        ) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CAuthSetting

        ' Both intermediate holders start as Nothing and serve as the destination of their own
        ' stage, so no caller object is handed to the v2.3 or v3.0 converters.
        Dim objConvertIn As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
        ' The v3.0 setting produced here is the only input to the v4.1 step. The caller's dest is
        ' passed there and nowhere earlier.
        Dim objConvertOut As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing

        'v2->v2.3
        objConvertIn = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, objConvertIn)

        'v2.3->v3.0
        objConvertOut = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(objConvertIn, objConvertOut)

        'v3.0->v4.1
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV41.UserAuth.CAuthSetting.ConvertItem( _
                objConvertOut, dest)

    End Function

    ''' <summary>
    ''' 認証環境情報を変換する
    ''' </summary>
    ''' <param name="source">入力データ</param>
    ''' <param name="dest">出力データ　nullの場合、新しく作成される</param>
    ''' <returns>変換後データ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList( _
        ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
        ) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' This method works on one CActiveDirectoryDomainInfo object, not a collection. Its
        ' intermediates start as Nothing, as in ConvertItem.
        Dim objConvertIn As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
        ' Holds the v3.0 domain info passed to the final stage together with the caller's dest.
        Dim objConvertOut As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing

        'v2->v2.3
        objConvertIn = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, objConvertIn)

        'v2.3->v3.0
        objConvertOut = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(objConvertIn, objConvertOut)

        'v3.0->v4.1
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV41.UserAuth.CAuthSetting.ConvertList(objConvertOut, dest)
    End Function

End Class

''' <summary>
''' Converts track records in several ways. Whole collections are built or inserted after first
''' being converted to v3.0. Single records, track settings and the type and size counters go
''' through the three-hop chain, using each version's CTrack converter.
''' </summary>
Public Class CTrack

    ''' <summary>
    ''' トラック情報一覧を作成する
    ''' </summary>
    ''' <param name="sourceList">入力データ</param>
    ''' <returns>変換後データ</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection( _
    ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection _
    ) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfoCollection

        ' Nested CreateCollection calls take the v2 collection to v2.3 and then v3.0. The v4.1
        ' CreateCollection then builds the collection this method returns.
        Dim BufV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))

        'v3.0->v4.1
        CreateCollection = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV41.UserAuth.CTrack.CreateCollection(BufV30)

    End Function

    ''' <summary>
    ''' トラック情報一覧を変換する
    ''' </summary>
    ''' <param name="sourceList">入力データ</param>
    ''' <param name="destList">出力データ</param>
    '''<param name="intStartIndex">挿入開始位置</param>
    ''' <returns>挿入数</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function MoveCollection( _
        ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
        ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfoCollection, _
        ByVal intStartIndex As Integer _
        ) As Integer

        'v2->v3.0
        Dim BufV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
        'v3.0->v4.1
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV41.UserAuth.CTrack.MoveCollection(BufV30, destList, intStartIndex)


    End Function

    ''' <summary>
    ''' 単一のトラック情報を変換する
    ''' </summary>
    ''' <param name="source">入力データ</param>
    '''<param name="dest">出力データ　nullの場合、新しく作成される</param>
    ''' <returns>変換後データ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem( _
    ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo, _
                dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfo _
        ) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfo

        ' The v2.3 step and the v3.0 step both get Nothing as their destination. dest is passed
        ' ByVal here, so if the v4.1 converter replaces it, the caller's variable is unaffected
        ' and the caller must use the return value.
        Dim objConvertIn As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo = Nothing

        'v2->v3.0
        objConvertIn = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)

        'v3.0->v4.1
        ConvertItem = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV41.UserAuth.CTrack.ConvertItem(objConvertIn, dest)

    End Function

    ''' <summary>
    ''' トラック情報設定を変換する
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換済みデータ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting( _
        ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, _
        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTrackSetting _
        ) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTrackSetting

        ' The intermediate v2.3 and v3.0 track settings each start from Nothing and act as their
        ' own stage's destination.
        Dim objConvertIn As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
        ' The v3.0 track setting produced here is the input to the final v4.1 step, which alone
        ' receives the caller's dest.
        Dim objConvertOut As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing

        'v2->v2.3
        objConvertIn = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, objConvertIn)

        'v2.3->v3.0
        objConvertOut = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(objConvertIn, objConvertOut)

        'v3.0->v4.1
        ConvertTrackSetting = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV41.UserAuth.CTrack.ConvertTrackSetting( _
                objConvertOut, dest)
    End Function

    ''' <summary>
    ''' タイプ別カウンター情報を変換する
    ''' </summary>
    ''' <param name="source">変換元</param>
    '''<param name="dest">変換先</param>
    ''' <returns>変換済みデータ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter( _
    ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter _
    ) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter

        ' Type counters follow the same three-hop pattern through each version's CTrack
        ' converters, which are separate from the CUser counter converters further down.
        Dim objConvertIn As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
        ' The v3.0 type counter produced here is handed to the v4.1 converter together with the
        ' caller's dest.
        Dim objConvertOut As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing

        'v2->v2.3
        objConvertIn = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, objConvertIn)

        'v2.3->v3.0
        objConvertOut = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(objConvertIn, objConvertOut)

        'v3.0->v4.1
        ConvertTypeCounter = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV41.UserAuth.CTrack.ConvertTypeCounter( _
                objConvertOut, dest)
    End Function

    ''' <summary>
    ''' サイズ別カウンター情報を変換する
    ''' </summary>
    ''' <param name="source">変換元</param>
    '''<param name="dest">変換先</param>
    ''' <returns>変換済みデータ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter( _
    ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter _
    ) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter

        ' Size counters use the same pattern and the same CTrack converters, with Nothing
        ' intermediates.
        Dim objConvertIn As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
        ' The v3.0 size counter is the input to the final stage; this method's return value is
        ' that stage's result.
        Dim objConvertOut As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing

        'v2->v2.3
        objConvertIn = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, objConvertIn)

        'v2.3->v3.0
        objConvertOut = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(objConvertIn, objConvertOut)

        'v3.0->v4.1
        ConvertSizeCounter = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV41.UserAuth.CTrack.ConvertSizeCounter( _
                objConvertOut, dest)
    End Function

End Class

''' <summary>
''' Converts user records in the same way CTrack converts track records, with two differences.
''' ConvertItem and ConvertAuthUserSetting map IsEnableOther onto six newer flags, and the counter
''' methods explicitly write the result back into the caller's dest.
''' </summary>
Public Class CUser

    ''' <summary>
    ''' ユーザー情報一覧を作成する
    ''' </summary>
    ''' <param name="sourceList">入力データ</param>
    ''' <returns>変換後データ</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection( _
    ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection _
    ) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfoCollection

        ' The same nested v2-to-v2.3-to-v3.0 collection build as in the track class is followed by
        ' the v4.1 CreateCollection for users.
        Dim BufV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))

        'v3.0->v4.1
        CreateCollection = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV41.UserAuth.CUser.CreateCollection(BufV30)

    End Function

    ''' <summary>
    ''' ユーザー情報一覧を変換する
    ''' </summary>
    ''' <param name="sourceList">入力データ</param>
    ''' <param name="destList">出力データ</param>
    '''<param name="intStartIndex">挿入開始位置</param>
    ''' <returns>挿入数</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function MoveCollection( _
        ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
        ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfoCollection, _
        ByVal intStartIndex As Integer _
        ) As Integer

        'v2->v3.0
        Dim BufV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
        'v3.0->v4.1
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV41.UserAuth.CUser.MoveCollection(BufV30, destList, intStartIndex)


    End Function


    ''' <summary>
    ''' 単一のユーザー情報を変換する
    ''' </summary>
    ''' <param name="source">入力データ</param>
    '''<param name="dest">出力データ　nullの場合、新しく作成される</param>
    ''' <returns>変換後データ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem( _
    ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, _
        ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfo _
        ) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfo

        ' dest is ByVal, so the caller sees the converted user only through the return value.
        ' source must not be Nothing, because its AuthUserSetting.FunctionLimit is read again
        ' after the chain.
        Dim objConvertIn As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo = Nothing

        'v2->v3.0
        objConvertIn = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)

        'v3.0->v4.1
        ConvertItem = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV41.UserAuth.CUser.ConvertItem(objConvertIn, dest)

        ' After the chain, six v4.1 flags are each set from the single v2 IsEnableOther flag,
        ' replacing whatever the chained converters left in them. For example, IsEnableOther =
        ' False makes all six False. The returned object's AuthUserSetting and FunctionLimit must
        ' be non-null for these writes.
        ConvertItem.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
        ConvertItem.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
        ConvertItem.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
        ConvertItem.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
        ConvertItem.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
        ' Function-limit flags not assigned here keep the values produced by the chain.
        ConvertItem.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther

    End Function

    ''' <summary>
    ''' ユーザー個別認証設定を変換する
    ''' </summary>
    ''' <param name="source">変換元</param>
    '''<param name="dest">変換先</param>
    ''' <returns>変換済みデータ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting( _
        ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting _
        ) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting

        ' A user's individual authentication setting goes through the same three-hop chain, with
        ' both intermediate targets starting as Nothing.
        Dim objConvertIn As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
        ' The v3.0 setting produced here is the input to the final stage, which also receives the
        ' caller's dest.
        Dim objConvertOut As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing

        'v2->v2.3
        objConvertIn = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, objConvertIn)

        'v2.3->v3.0
        objConvertOut = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(objConvertIn, objConvertOut)

        'v3.0->v4.1
        ConvertAuthUserSetting = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV41.UserAuth.CUser.ConvertAuthUserSetting( _
                objConvertOut, dest)

        ' As in ConvertItem, the same six flags are overwritten from
        ' source.FunctionLimit.IsEnableOther, so changing the mapping means changing both methods.
        ' Because the function name serves as the return variable, these writes modify the very
        ' object that is returned.
        ConvertAuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
        ConvertAuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
        ConvertAuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
        ConvertAuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
        ConvertAuthUserSetting.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
        ConvertAuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther

    End Function

    ''' <summary>
    ''' タイプ別カウンター情報を変換する
    ''' </summary>
    ''' <param name="source">変換元</param>
    '''<param name="dest">変換先</param>
    ''' <returns>変換済みデータ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter( _
    ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter _
    ) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter

        ' User type counters use each version's CUser converters rather than the CTrack ones, and
        ' their intermediates start as Nothing.
        Dim objConvertIn As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
        Dim objConvertOut As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing

        'v2->v2.3
        objConvertIn = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, objConvertIn)

        'v2.3->v3.0
        objConvertOut = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(objConvertIn, objConvertOut)

        'v3.0->v4.1
        dest = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV41.UserAuth.CUser.ConvertTypeCounter( _
                objConvertOut, dest)

        ' dest was reassigned from the v4.1 result, so the caller's ByRef variable and the return
        ' value refer to the same object, whatever the v4.1 converter does with its own dest
        ' argument.
        ConvertTypeCounter = dest
    End Function

    ''' <summary>
    ''' サイズ別カウンター情報を変換する
    ''' </summary>
    ''' <param name="source">変換元</param>
    '''<param name="dest">変換先</param>
    ''' <returns>変換済みデータ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter( _
    ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter _
    ) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter

        ' User size counters use the same CUser chain and the same write-back into dest as the
        ' type counters.
        Dim objConvertIn As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
        Dim objConvertOut As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing

        'v2->v2.3
        objConvertIn = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, objConvertIn)

        'v2.3->v3.0
        objConvertOut = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(objConvertIn, objConvertOut)

        'v3.0->v4.1
        dest = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV41.UserAuth.CUser.ConvertSizeCounter( _
                objConvertOut, dest)

        ' Returns the object just stored in dest, so the caller's variable and the return value
        ' agree.
        ConvertSizeCounter = dest
    End Function

End Class

End Namespace
