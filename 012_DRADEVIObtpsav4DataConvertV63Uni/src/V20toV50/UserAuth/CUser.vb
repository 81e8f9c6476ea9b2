' Upgrades UserAuth user data from V2.0 to V5.0 through the same three-stage chain (V2.0 to V2.3,
' V2.3 to V3.0, V3.0 to V5.0), passing the CAppOption only to the last stage. ConvertItem and
' ConvertAuthUserSetting then overwrite six FunctionLimit flags on the V5.0 result with the V2.0
' source's IsEnableOther value. As a result, those permissions follow the single V2.0 "other"
' switch. The collection and counter methods here do no such overwrite, and no state is kept
' between calls.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports Dv20 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports Dv30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports Dv50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports CV20toV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth
Imports CV23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth
Imports CV30toV50 = DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V30toV50.UserAuth

Namespace V20toV50.UserAuth
''' <summary>
''' Every member is Shared; the only logic beyond forwarding is the flag overwrite in ConvertItem
''' and ConvertAuthUserSetting.
''' </summary>
Public Class CUser

#Region "Collection"

    ''' <summary>
    ''' 全件変換.バージョンアップ専用 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As Dv20.CUserInfoCollection, ByVal oAppOption As CAppOption) As Dv50.CUserInfoCollection

        Dim dv30rList As Dv30.CUserInfoCollection
        ' oAppOption is not needed until the V3.0-to-V5.0 stage, so the two inner stages run
        ' without it.
        dv30rList = CV23toV30.CUser.CreateCollection(CV20toV23.CUser.CreateCollection(sourceList))

        ' Unlike ConvertItem, this method applies no IsEnableOther copy to the users in the
        ' returned list.
        Return CV30toV50.CUser.CreateCollection(dv30rList, oAppOption)

    End Function

    ''' <summary>
    ''' 指定件数分コピー
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As Dv20.CUserInfoCollection, _
                                                    ByRef destList As Dv50.CUserInfoCollection, _
                                                    ByVal intStartIndex As Integer, _
                                                    ByVal oAppOption As CAppOption) As Integer

        Dim dv30rList As Dv30.CUserInfoCollection
        ' As in CreateCollection, all of sourceList is converted to V3.0 before the final stage
        ' applies the start index, and the IsEnableOther copy is not applied here.
        dv30rList = CV23toV30.CUser.CreateCollection(CV20toV23.CUser.CreateCollection(sourceList))

        Return CV30toV50.CUser.MoveCollection(dv30rList, destList, intStartIndex, oAppOption)

    End Function

#End Region

#Region "Item"

    ''' <summary>
    ''' Userコンバート
    ''' </summary>
    ''' <param name="dest">Noneの場合、コンバート先にNewすればOK。変換元項目がItemsの場合はNothingを指定．</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As Dv20.CUserInfo, _
                                                 ByVal dest As Dv50.CUserInfo, _
                                                 ByVal oAppOption As CAppOption) As Dv50.CUserInfo

        Dim dv30User As Dv30.CUserInfo
        ' source must not be Nothing: besides feeding the chain, its AuthUserSetting.FunctionLimit
        ' is read directly below.
        dv30User = CV23toV30.CUser.ConvertItem(CV20toV23.CUser.ConvertItem(source, Nothing), Nothing)
        Dim dv50User As Dv50.CUserInfo
        ' dest is ByVal, so callers must use the returned object. The flags below are set on that
        ' object after this stage, so they replace whatever this stage assigned to them.
        dv50User = CV30toV50.CUser.ConvertItem(dv30User, dest, oAppOption)
        '60以上では使用できないアクセス権を無効化
        dv50User.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
        ' Worked case: with IsEnableOther False in the V2.0 source, this and the other five flags
        ' all end up False in the V5.0 user; with True they all end up True.
        dv50User.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
        dv50User.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
        dv50User.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
        dv50User.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
        ' Reading from source, not from the V3.0 or V5.0 objects, ties these flags to the original
        ' V2.0 value whatever the stages did with it.
        dv50User.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther

        Return dv50User

    End Function

    ''' <summary>
    ''' AuthUserSettingコンバート
    ''' </summary>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As Dv20.Parameter.CAuthUserSetting, _
                                                            ByRef dest As Dv50.Parameter.CAuthUserSetting, _
                                                            ByVal oAppOption As CAppOption) As Dv50.Parameter.CAuthUserSetting

        Dim dv30setting As Dv30.Parameter.CAuthUserSetting
        ' Here source is the AuthUserSetting itself, so the flag copy below reads
        ' source.FunctionLimit directly; source must not be Nothing.
        dv30setting = CV23toV30.CUser.ConvertAuthUserSetting(CV20toV23.CUser.ConvertAuthUserSetting(source, Nothing), Nothing)
        Dim dv50setting As Dv50.Parameter.CAuthUserSetting
        ' dest is ByRef and is forwarded to the final stage together with oAppOption; the flags
        ' are then overwritten on the returned setting.
        dv50setting = CV30toV50.CUser.ConvertAuthUserSetting(dv30setting, dest, oAppOption)

        '60以上では使用できないアクセス権を無効化
        dv50setting.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
        ' These six assignments mirror those in ConvertItem, so converting a whole user or only
        ' its setting yields the same flags.
        dv50setting.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
        dv50setting.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
        dv50setting.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
        dv50setting.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
        dv50setting.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther

        Return dv50setting

    End Function

    ''' <summary>
    ''' TypeCounterコンバート
    ''' </summary>
    ''' <param name="dest">コンバート先情報(nothing可)</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertTypeCounter(ByVal source As Dv20.Parameter.CTypeCounter, _
                                                        ByRef dest As Dv50.Parameter.CTypeCounter) As Dv50.Parameter.CTypeCounter

        Dim dv30param As Dv30.Parameter.CTypeCounter
        ' Counter conversion involves neither oAppOption nor FunctionLimit, so it is a plain
        ' three-stage chain.
        dv30param = CV23toV30.CUser.ConvertTypeCounter(CV20toV23.CUser.ConvertTypeCounter(source, Nothing), Nothing)

        Return CV30toV50.CUser.ConvertTypeCounter(dv30param, dest)

    End Function

    ''' <summary>
    ''' SizeCounterコンバート
    ''' </summary>
    ''' <param name="dest">コンバート先情報(nothing可)</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertSizeCounter(ByVal source As Dv20.Parameter.CSizeCounter, _
                                                        ByRef dest As Dv50.Parameter.CSizeCounter) As Dv50.Parameter.CSizeCounter

        Dim dv30param As Dv30.Parameter.CSizeCounter
        ' Same plain chain as the type counter, with dest reaching only the V3.0-to-V5.0 stage.
        dv30param = CV23toV30.CUser.ConvertSizeCounter(CV20toV23.CUser.ConvertSizeCounter(source, Nothing), Nothing)

        Return CV30toV50.CUser.ConvertSizeCounter(dv30param, dest)
    End Function

#End Region

End Class
End Namespace
