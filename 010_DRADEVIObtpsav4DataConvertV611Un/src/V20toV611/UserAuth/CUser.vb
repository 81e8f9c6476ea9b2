' Converts v2 user records, user collections, and their authentication, type-counter and
' size-counter parameters to V611 through the V20-to-V23, V23-to-V30 and V30-to-V611 converters.
' The application options travel only to the final stage. For single users and auth-user settings,
' the V611 result is patched afterwards: six V611 function-limit switches are all set from the v2
' IsEnableOther value, read from the original source rather than the intermediates. The collection
' methods here do not apply that patch and rely entirely on the V611 converters.
Namespace V20toV611.UserAuth
Public Class CUser

#Region " パブリックメソッド"
    ''' <summary>
    ''' コレクションを変換する（新規作成用）
    ''' </summary>
    ''' <param name="sourceList">変換前情報一覧</param>
    ''' <param name="oAppOption">変換後情報一覧のオプション情報</param>
    ''' <returns>変換後情報一覧</returns>
    Public Shared Function CreateCollection( _
            ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection, _
            ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV611.Device.UserAuth.CUserInfoCollection

        Dim tmpSPList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = _
          v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))

        ' oAppOption is a v2 plugin option object, handed unchanged to the V611 collection
        ' converter.
        Return DataConvertV611.UnityToUnity.V30toV611.UserAuth.CUser.CreateCollection(tmpSPList, oAppOption)

    End Function

    ''' <summary>
    ''' コレクションを変換する
    ''' </summary>
    ''' <param name="sourceList">変換前情報一覧</param>
    ''' <param name="destList">格納先情報一覧</param>
    ''' <param name="intStartIndex">コピー開始番号</param>
    ''' <param name="oAppOption">変換後情報一覧のオプション情報</param>
    ''' <returns>コピー件数</returns>
    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV611.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, _
            ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

        ' The intermediate V30 list is always newly built, so destList is read or written only by
        ' the final MoveCollection call.
        Dim tmpSPList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = _
            v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))

        Return DataConvertV611.UnityToUnity.V30toV611.UserAuth.CUser.MoveCollection(tmpSPList, destList, intStartIndex, oAppOption)

    End Function

    ''' <summary>
    ''' ユーザー情報を変換する
    ''' </summary>
    ''' <param name="source">変換前情報</param>
    ''' <param name="oAppOption">変換後情報一覧のオプション情報</param>
    ''' <returns>変換後情報</returns>
    Public Shared Function ConvertItem( _
            ByVal source As v2.DataObject.Device.UserAuth.CUserInfo, _
             ByVal dest As DataObjectV611.Device.UserAuth.CUserInfo, _
            ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV611.Device.UserAuth.CUserInfo

        ' Both intermediate hops get Nothing as their destination and produce their own objects;
        ' the caller's dest goes only to the V611 stage.
        Dim tmpSPList As v3.DataObjectV30.Device.UserAuth.CUserInfo = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)

        ' The result is held in a local rather than returned directly, so the function-limit
        ' switches below can be overwritten on it.
        Dim dtoV611 As DataObjectV611.Device.UserAuth.CUserInfo = DataConvertV611.UnityToUnity.V30toV611.UserAuth.CUser.ConvertItem(tmpSPList, dest, oAppOption)

        ' These six assignments run after the V611 conversion and overwrite whatever it set, each
        ' copying the v2 IsEnableOther flag. For example, a v2 user with IsEnableOther = False
        ' ends with address manual input, scan to USB, mobile print, web browser, USB read and
        ' auth device all False. Both source.AuthUserSetting.FunctionLimit and the converted
        ' object's AuthUserSetting.FunctionLimit must be non-null, or these lines throw a
        ' NullReferenceException.
        dtoV611.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
        dtoV611.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
        dtoV611.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
        dtoV611.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
        dtoV611.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
        dtoV611.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther

        Return dtoV611
    End Function
#End Region

#Region "Parameter"

    ''' <summary>
    ''' AuthUserSettingのクラスを変換する。
    ''' </summary>
    ''' <param name="source">変換前のデータ</param>
    ''' <param name="dest">変換後データ</param>
    Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                ByRef dest As DataObjectV611.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV611.Device.UserAuth.Parameter.CAuthUserSetting
        Dim tmpSorce = CType(source, v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting)
        Dim tmpV23 = CType(Nothing, v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting)

        tmpV23 = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(tmpSorce, tmpV23)

        Dim tmpV30 = CType(Nothing, v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting)
        tmpV30 = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(tmpV23, tmpV30)


        ' The V611 result is kept in a local so the switches can be adjusted before it is
        ' returned; oAppOption reaches only this stage.
        Dim dtoV611 As DataObjectV611.Device.UserAuth.Parameter.CAuthUserSetting = DataConvertV611.UnityToUnity.V30toV611.UserAuth.CUser.ConvertAuthUserSetting(tmpV30, dest, oAppOption)

        ' This is the same mapping as in ConvertItem: every listed switch takes
        ' source.FunctionLimit.IsEnableOther, so IsEnableOther = True yields six True values
        ' regardless of the converter's output. Here source is the original v2 parameter, and its
        ' FunctionLimit must not be Nothing.
        dtoV611.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
        dtoV611.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
        dtoV611.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
        dtoV611.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
        dtoV611.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
        dtoV611.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther

        Return dtoV611

    End Function

    ''' <summary>
    ''' TypeCounterのクラスを変換する。
    ''' </summary>
    ''' <param name="source">変換前のデータ</param>
    ''' <param name="dest">変換後データ</param>
    Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                                ByRef dest As DataObjectV611.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV611.Device.UserAuth.Parameter.CTypeCounter

        Dim tmpSorce = CType(source, v2.DataObject.Device.UserAuth.Parameter.CTypeCounter)
        Dim tmpV23 = CType(Nothing, v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter)

        ' These counter converters are the ones under UserAuth.CUser, distinct from the same-named
        ' ones under UserAuth.CTrack.
        tmpV23 = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(tmpSorce, tmpV23)

        Dim tmpV30 = CType(Nothing, v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter)
        ' Assigning the return value keeps the V30 object even if the converter does not write
        ' through its destination argument.
        tmpV30 = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(tmpV23, tmpV30)

        Return DataConvertV611.UnityToUnity.V30toV611.UserAuth.CUser.ConvertTypeCounter(tmpV30, dest)
    End Function

    ''' <summary>
    ''' SizeCounterのクラスを変換する。
    ''' </summary>
    ''' <param name="source">変換前のデータ</param>
    ''' <param name="dest">変換後データ</param>
    Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                                ByRef dest As DataObjectV611.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV611.Device.UserAuth.Parameter.CSizeCounter

        Dim tmpSorce = CType(source, v2.DataObject.Device.UserAuth.Parameter.CSizeCounter)
        Dim tmpV23 = CType(Nothing, v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter)

        ' The intermediate V23 and V30 size counters are created per call and are left behind once
        ' the V611 stage returns.
        tmpV23 = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(tmpSorce, tmpV23)

        Dim tmpV30 = CType(Nothing, v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter)
        tmpV30 = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(tmpV23, tmpV30)

        Return DataConvertV611.UnityToUnity.V30toV611.UserAuth.CUser.ConvertSizeCounter(tmpV30, dest)
    End Function

#End Region

End Class
End Namespace
