' Converts user-authentication data from the V2 model to the V50 model: user entries, track
' entries and their parameter objects. Each value runs through three converters in order: V20 to
' V23, V23 to V30, then V30 to V50. Every public method of CTrack and CUser has the same shape:
' the two middle stages get Nothing where they take a destination, and only the last stage gets
' the caller's destination, start index or application options. CUser adds one step after
' conversion, overwriting six per-function permissions in the V50 result from the single V2
' IsEnableOther flag. The imported AppOption namespace supplies the CAppOption type that the CUser
' methods forward to the final stage.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V20toV50.UserAuth
''' <summary>
''' Converts track entries and their setting and counter parameters. Each method here is only the
''' three-stage chain, and nothing is changed on the V50 result after the last stage returns it.
''' </summary>
Public Class CTrack

#Region "Class"
    ''' <summary>
    ''' 生成処理
    ''' </summary>
    ''' <param name="sourceList">変換元リスト</param>
    ''' <returns>変換後クラス</returns>
    ''' <remarks>リストを変換する</remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection
        'V2->V3変換
        Dim v3_source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
        ' The inner V20-to-V23 call runs first, and its result feeds the V23-to-V30 converter. The
        ' order is fixed because each stage's parameter type is the output type of the stage
        ' before it.
        v3_source = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))

        'V3->V4変換
        Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV50.UserAuth.CTrack.CreateCollection(v3_source)
    End Function

    ''' <summary>
    ''' Collection間の要素コピー処理
    ''' </summary>
    ''' <param name="sourceList">変換元リスト</param>
    ''' <param name="destList">変換後リスト</param>
    ''' <param name="intStartIndex">コピー開始位置</param>
    ''' <returns>コピー数</returns>
    ''' <remarks>一部の要素をコピーする</remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        'V2->V3変換
        Dim v3_source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
        v3_source = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))

        ' The whole source list goes through the first two stages. intStartIndex and destList are
        ' used only by the V30-to-V50 MoveCollection, and the count it returns is passed straight
        ' back to the caller.
        Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV50.UserAuth.CTrack.MoveCollection(v3_source, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' クラスformat変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換後</param>
    ''' <returns>変換後</returns>
    ''' <remarks>クラスの変換を行う</remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo
        'V2->V3変換
        Dim v3_source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo
        ' Both intermediate ConvertItem calls receive Nothing as their destination, so the
        ' caller's dest object is handed only to the final V30-to-V50 stage.
        v3_source = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)

        'V3->V4変換
        Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertItem(v3_source, dest)
    End Function

#End Region

#Region "Parameter"
    ''' <summary>
    ''' The setting and counter conversions take dest ByRef and pass it unchanged to the last stage.
    ''' The object that stage returns is the result.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting
        'V2->V3変換
        Dim v3_source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
        v3_source = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing)

        'V3->V4変換
        Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertTrackSetting(v3_source, dest)
    End Function

    ''' <summary>
    ''' Track counters use the CTrack converters at every stage. CUser has its own
    ''' ConvertTypeCounter and ConvertSizeCounter, which go through the CUser converters instead.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
        'V2->V3変換
        Dim v3_source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        v3_source = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing)

        'V3->V4変換
        Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertTypeCounter(v3_source, dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
        'V2->V3変換
        Dim v3_source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        v3_source = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing)

        'V3->V4変換
        Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertSizeCounter(v3_source, dest)
    End Function
#End Region

End Class
End Namespace

Namespace V20toV50.UserAuth
''' <summary>
''' Converts user entries and their parameters. Unlike CTrack, these methods pass application
''' options to the last stage, and several of them post-process the V50 FunctionLimit flags after
''' the chain returns.
''' </summary>
Public Class CUser

#Region "Class"
    ''' <summary>
    ''' 生成処理
    ''' </summary>
    ''' <param name="sourceList">変換元リスト</param>
    ''' <returns>変換後クラス</returns>
    ''' <remarks>リストを変換する</remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection
        'V2->V3変換
        Dim v3_source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
        ' oAppOption is not used by the V20-to-V23 or V23-to-V30 stages. Only the V30-to-V50
        ' converter on the next step receives it.
        v3_source = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))

        'V3->V4変換
        Dim v4_list As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection
        v4_list = DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV50.UserAuth.CUser.CreateCollection(v3_source, oAppOption)

        ' The loop walks the V2 list by index and writes into v4_list at the same index. It
        ' therefore relies on the converted list keeping the source order and holding at least
        ' sourceList.Count items. For example, three source users with IsEnableOther True, False,
        ' True leave users 0 and 2 with all six flags True and user 1 with all six False. An empty
        ' sourceList gives a loop bound of -1, so no iteration runs.
        For i As Integer = 0 To sourceList.Count - 1
            ' These assignments run after the V30-to-V50 stage has built each item, so any value
            ' that stage chose for these six flags is overwritten.
            v4_list.Item(i).AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = sourceList.Item(i).AuthUserSetting.FunctionLimit.IsEnableOther
            v4_list.Item(i).AuthUserSetting.FunctionLimit.IsEnableScanToUsb = sourceList.Item(i).AuthUserSetting.FunctionLimit.IsEnableOther
            v4_list.Item(i).AuthUserSetting.FunctionLimit.IsEnableMobilePrint = sourceList.Item(i).AuthUserSetting.FunctionLimit.IsEnableOther
            v4_list.Item(i).AuthUserSetting.FunctionLimit.IsEnableWebBrowser = sourceList.Item(i).AuthUserSetting.FunctionLimit.IsEnableOther
            v4_list.Item(i).AuthUserSetting.FunctionLimit.IsEnableUsbRead = sourceList.Item(i).AuthUserSetting.FunctionLimit.IsEnableOther
            v4_list.Item(i).AuthUserSetting.FunctionLimit.IsEnableAuthDevice = sourceList.Item(i).AuthUserSetting.FunctionLimit.IsEnableOther
        Next

        Return v4_list
    End Function

    ''' <summary>
    ''' Collection間の要素コピー処理
    ''' </summary>
    ''' <param name="sourceList">変換元リスト</param>
    ''' <param name="destList">変換後リスト</param>
    ''' <param name="intStartIndex">コピー開始位置</param>
    ''' <returns>コピー数</returns>
    ''' <remarks>一部の要素をコピーする</remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
        'V2->V3変換
        Dim v3_source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
        ' This is the same two-stage preparation as in CreateCollection, but the V50 data is
        ' written by the final stage's MoveCollection into the caller's destList, starting at
        ' intStartIndex.
        v3_source = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))

        ' No FunctionLimit loop follows this call, so the six per-function flags in destList keep
        ' whatever the V30-to-V50 MoveCollection gives them.
        Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV50.UserAuth.CUser.MoveCollection(v3_source, destList, intStartIndex, oAppOption)
    End Function

    ''' <summary>
    ''' クラスformat変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換後</param>
    ''' <returns>変換後</returns>
    ''' <remarks>クラスの変換を行う</remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo
        'V2->V3変換
        Dim v3_source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo
        ' Both intermediate stages get Nothing as their destination. The caller's dest and
        ' oAppOption reach only the final stage on the next step.
        v3_source = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)

        'V3->V4変換
        Dim v4_source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo
        ' v4_source is the object returned by the final stage, and it is the one edited below and
        ' returned. Callers should use the return value rather than expect their dest argument to
        ' carry the six rewritten flags.
        v4_source = DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV50.UserAuth.CUser.ConvertItem(v3_source, dest, oAppOption)

        ' The old format has one "other functions" permission, and each of these six newer
        ' per-function permissions takes that single value. The value is read from the V20 source,
        ' not from the intermediate objects. For example, IsEnableOther = False leaves all six
        ' disabled. ConvertItem, ConvertAuthUserSetting and CreateCollection in this class apply
        ' this mapping; MoveCollection does not add it itself.
        v4_source.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
        v4_source.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
        v4_source.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
        v4_source.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
        v4_source.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
        v4_source.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther

        Return v4_source
    End Function

#End Region

#Region "Parameter"
    ''' <summary>
    ''' Converts only the authentication-settings part of a user, using the same three stages and
    ''' the same IsEnableOther mapping as ConvertItem. A settings object converted on its own
    ''' therefore ends with the same six flags as one converted inside a whole user.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting
        'V2->V3変換
        Dim v3_source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
        v3_source = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing)

        'V3->V4変換
        Dim v4_source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting
        ' The caller's ByRef dest and oAppOption are forwarded only to this final stage.
        v4_source = DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV50.UserAuth.CUser.ConvertAuthUserSetting(v3_source, dest, oAppOption)

        ' The flag is read from source.FunctionLimit directly, because source here is already the
        ' V2 settings object rather than a whole user.
        v4_source.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
        v4_source.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
        v4_source.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
        v4_source.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
        v4_source.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
        v4_source.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther

        Return v4_source
    End Function

    ''' <summary>
    ''' User counters go through the CUser converters at every stage, separately from the CTrack
    ''' methods of the same names, and receive no post-processing.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
        'V2->V3変換
        Dim v3_source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        v3_source = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing)

        'V3->V4変換
        Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV50.UserAuth.CUser.ConvertTypeCounter(v3_source, dest)
    End Function

    ''' <summary>
    ''' This has the same shape as ConvertTypeCounter: dest goes ByRef only to the last stage, and
    ''' the object that stage returns is the result.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
        'V2->V3変換
        Dim v3_source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        v3_source = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing)

        'V3->V4変換
        Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV50.UserAuth.CUser.ConvertSizeCounter(v3_source, dest)
    End Function
#End Region

End Class
End Namespace
