' Converts user-authentication data from the v2.0 object model to v5.0 by chaining three existing
' converters: v2.0 to v2.3, v2.3 to v3.0, then v3.0 to v5.0, with each stage's output fed in as
' the next stage's input. CTrack handles tracking records, settings and counters purely by
' chaining. CUser also takes an application option object, which is handed only to the last stage.
' Its item and setting converters then overwrite six v5.0 function-limit flags from the single
' v2.0 IsEnableOther flag. Every method is Shared and no fields are kept, so calls may come in any
' order.
Namespace V20toV50.UserAuth

#Region " CTrack "

    ''' <summary>
    ''' CTrackクラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CTrack

#Region " 変換 "


#Region " v20 -> v50 "

        ''' <summary>
        ''' CTrackInfoCollection変換処理(minimum set)
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <returns>変換先コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection

            ' The source collection is lifted to v3.0 in two nested steps with the inner call
            ' running first: v2.0 to v2.3, then v2.3 to v3.0.
            Dim tempcollection20to30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = _
            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))


            ' Only the final stage produces the v5.0 type, so the collection returned here is
            ' whatever the v3.0-to-v5.0 converter builds from the intermediate one.
            Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV50.UserAuth.CTrack.CreateCollection(tempcollection20to30)

        End Function

        ''' <summary>
        ''' CTrackInfoCollection変換処理
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="destList">変換先コレクション</param>
        ''' <returns>変換先コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
        ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection, _
        ByVal intStartIndex As Integer) As Integer

            ' Both conversion stages run over the whole source collection on every call, and
            ' intStartIndex is not applied here, so a call that starts from a later index still
            ' converts every source entry to v3.0 first.
            Dim tempcollection20to30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))

            ' destList and intStartIndex are handed only to the final stage, and the Integer it
            ' returns is passed back unchanged.
            Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV50.UserAuth.CTrack.MoveCollection( _
                tempcollection20to30, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' 追跡情報設定アイテム変換関数(minimum set)
        '''  v2.0仕様アイテムからv5.0仕様アイテムへの変換を行う。
        ''' </summary>
        ''' <param name="source">変換元のv2.0仕様アイテム</param>
        ''' <param name="dest">変換対象のv5.0仕様アイテム</param>
        ''' <returns>変換後のv5.0仕様アイテム</returns>
        ''' <remarks>
        ''' すでに変換後のアイテムが存在している場合は値の変換後、
        ''' そのアイテムを返し、存在していない場合は、
        ''' 新規にインスタンスを生成して返す。
        ''' </remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo

            ' Nothing is passed as the destination to both intermediate stages, so only the last
            ' stage sees the caller's dest. Because dest is ByVal here, an object newly created by
            ' that stage reaches the caller only through the return value.
            Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertItem( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)

        End Function

        ''' <summary>
        ''' 追跡情報設定アイテム変換関数
        ''' </summary>
        ''' <param name="source">変換元のv2.0仕様アイテム</param>
        ''' <param name="dest">変換先のv5.0仕様アイテム</param>
        ''' <returns>アイテム返還換された新規アイテム</returns>
        ''' <remarks>
        '''  すでに対象のアイテムが存在している場合は値の変換後、
        '''  そのアイテムを返し、存在していない場合は、新規にインスタンスを生成して返す。
        ''' </remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting
            ' This uses the same three-stage chain as ConvertItem, but for the tracking setting.
            ' The intermediate stages again receive Nothing, and the caller's ByRef dest is
            ' forwarded only to the v3.0-to-v5.0 stage.
            Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertTrackSetting( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        ''' 追跡情報カウンタアイテム変換関数
        '''  v2.0仕様アイテムからv5.0仕様アイテムへの変換を行う。
        ''' </summary>
        ''' <param name="source">変換元v2.0仕様アイテム</param>
        ''' <param name="dest">変換先v5.0仕様アイテム</param>
        ''' <returns>アイテム変換された新規アイテム</returns>
        ''' <remarks>
        ''' すでに変換後のアイテムが存在している場合は値の変換後、
        ''' そのアイテムを返し、存在していない場合は、新規にインスタンスを生成して返す。
        ''' </remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter

            ' Type counters follow the same chain. No values are adjusted between stages, so the
            ' result is exactly what the last stage returns.
            Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertTypeCounter( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        ''' 追跡情報サイズカウンタアイテム変換関数
        '''  v2.0仕様アイテムからv5.0仕様アイテムへの変換を行う。
        ''' </summary>
        ''' <param name="source">>変換元v2.0仕様アイテム</param>
        ''' <param name="dest">変換先v5.0仕様アイテム</param>
        ''' <returns>アイテム変換された新規アイテム</returns>
        ''' <remarks>
        ''' すでに変換後のアイテムが存在している場合は値の変換後、
        ''' そのアイテムを返し、存在していない場合は新規にインスタンスを生成して返す。
        ''' </remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter

            ' Size counters are converted the same way, with dest reaching only the final stage
            ' and the result returned untouched.
            Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertSizeCounter( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)

        End Function

#End Region

#End Region

    End Class
#End Region

#Region " CUser "

    ''' <summary>
    ''' CUserクラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CUser

#Region " 変換 "


#Region " v20 -> v50 "

        ''' <summary>
        ''' CUserInfoCollection変換処理
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <returns>変換先コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                                 ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection

            ' The first two stages take no option object; here only the collection itself is
            ' lifted from v2.0 to v3.0.
            Dim tempcollection20to30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = _
            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))


            ' oAppOption, typed from the v2.0 plugin interface, reaches only this final stage.
            ' Unlike ConvertItem, no function-limit flags are rewritten here, so collections built
            ' this way carry whatever the final stage sets.
            Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV50.UserAuth.CUser.CreateCollection(tempcollection20to30, oAppOption)

        End Function

        ''' <summary>
        ''' CUserInfoCollection変換処理
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="destList">変換先コレクション</param>
        ''' <returns>変換先コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                               ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection, _
                                                ByVal intStartIndex As Integer, _
                                                 ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            ' As in CTrack.MoveCollection, the entire source is converted to v3.0 on every call,
            ' independent of intStartIndex.
            Dim tempcollection20to30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))

            ' The destination, start index and options go only to the final stage, and its
            ' returned Integer is passed through. No function-limit flags are rewritten
            ' afterwards, unlike in ConvertItem.
            Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV50.UserAuth.CUser.MoveCollection( _
                tempcollection20to30, destList, intStartIndex, oAppOption)
        End Function


        ''' <summary>
        ''' ユーザ情報アイテム変換関数
        ''' </summary>
        ''' <param name="source">>>変換元のv2.0仕様アイテム</param>
        ''' <param name="dest">>変換先のv5.0仕様アイテム</param>
        ''' <returns>>アイテム返還換された新規アイテム</returns>
        ''' <remarks>
        '''  すでに対象のアイテムが存在している場合は値の変換後、
        '''  そのアイテムを返し、存在していない場合は、新規にインスタンスを生成して返す。
        ''' </remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, _
                                            ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo, _
                                             ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo

            ' The item is first lifted to v3.0 with Nothing as the destination at each
            ' intermediate stage, so the caller's dest is not involved yet.
            Dim ItemTemp30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo = _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)

            ' The final stage gets the caller's dest and the options; its result is then adjusted
            ' below before being returned.
            Dim ItemResult As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV50.UserAuth.CUser.ConvertItem( _
            ItemTemp30, dest, oAppOption)

            ' These six lines must run after the conversion chain so that they overwrite whatever
            ' the chain set. Each v5.0 flag is taken from the single v2.0 IsEnableOther flag, read
            ' straight from the original source rather than from the v3.0 intermediate. For
            ' example, IsEnableOther = False gives False for address manual input, scan to USB,
            ' mobile print, web browser, USB read and auth device alike. The lines dereference
            ' source.AuthUserSetting.FunctionLimit and ItemResult.AuthUserSetting.FunctionLimit,
            ' so Nothing in any of them throws a NullReferenceException here.
            ItemResult.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
            ItemResult.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
            ItemResult.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
            ItemResult.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
            ItemResult.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
            ItemResult.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther

            ' The returned object is the final stage's result, now carrying the six overwritten
            ' flags. Because dest is ByVal, callers must use this value rather than rely on dest
            ' being replaced.
            Return ItemResult
        End Function

        ''' <summary>
        ''' 認証ユーザ設定項目アイテム変換関数
        ''' </summary>
        ''' <param name="source">>変換元のv2.0仕様アイテム</param>
        ''' <param name="dest">>変換先のv5.0仕様アイテム</param>
        ''' <returns>アイテム返還換された新規アイテム</returns>
        ''' <remarks>
        ''' すでに変換後のアイテムが存在している場合は値の変換後、
        ''' そのアイテムを返し、存在していない場合は、新規にインスタンスを生成して返す。
        ''' </remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                        ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting

            ' This is the same chain as ConvertItem, but for the authentication setting alone; the
            ' intermediate stages receive Nothing as their destination.
            Dim ItemTemp30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing)

            ' Here dest is ByRef, and it is passed on to the final stage together with the
            ' options.
            Dim ItemResult As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV50.UserAuth.CUser.ConvertAuthUserSetting( _
            ItemTemp30, dest, oAppOption)

            ' As in ConvertItem, the six v5.0 function-limit flags are all set from
            ' source.FunctionLimit.IsEnableOther after the chain has run. The two methods
            ' therefore give the same flags for the same v2.0 setting; a True source flag enables
            ' all six.
            ItemResult.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
            ItemResult.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
            ItemResult.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
            ItemResult.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
            ItemResult.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
            ItemResult.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther

            ' This returns the adjusted final-stage result. source.FunctionLimit and
            ' ItemResult.FunctionLimit must both be non-Nothing for the lines above to succeed.
            Return ItemResult
        End Function

        ''' <summary>
        ''' ユーザ情報カウンタアイテム変換関数
        ''' v2.0仕様アイテムからv5.0仕様アイテムへの変換を行う。
        ''' </summary>
        ''' <param name="source">変換元のv2.0仕様アイテム</param>
        ''' <param name="dest">変換先のv5.0仕様アイテム</param>
        ''' <returns>アイテム返還換された新規アイテム</returns>
        ''' <remarks>
        ''' すでに変換後のアイテムが存在している場合は値の変換後、
        ''' そのアイテムを返し、存在していない場合は、新規にインスタンスを生成して返す。
        ''' </remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                                   ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter

            ' User type counters use each stage's CUser converters rather than CTrack's. dest
            ' reaches only the last stage, and nothing is adjusted afterwards.
            Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV50.UserAuth.CUser.ConvertTypeCounter( _
                 DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter( _
                 DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)

        End Function

        ''' <summary>
        ''' ユーザ情報サイズカウンタアイテム変換関数
        ''' v2.0仕様アイテムからv5.0仕様アイテムへの変換を行う
        ''' </summary>
        ''' <param name="source">変換元のv2.0仕様アイテム</param>
        ''' <param name="dest">変換先のv5.0仕様アイテム</param>
        ''' <returns>アイテム返還換された新規アイテム</returns>
        ''' <remarks>
        ''' すでに変換後のアイテムが存在している場合は値の変換後、
        ''' そのアイテムを返し、存在していない場合は、新規にインスタンスを生成して返す。
        ''' </remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                                   ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter


            ' Size counters follow the same CUser chain, and the final stage's result is returned
            ' untouched.
            Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV50.UserAuth.CUser.ConvertSizeCounter( _
                 DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter( _
                 DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)

        End Function

#End Region

#End Region


    End Class
#End Region

End Namespace
