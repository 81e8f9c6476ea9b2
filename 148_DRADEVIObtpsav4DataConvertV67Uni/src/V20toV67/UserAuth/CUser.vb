' Converts authenticated-user data from V20 to V67 by chaining the V20-to-V23, V23-to-V30 and
' V30-to-V67 converters; this covers user collections, single users, their auth settings, and type
' and size counters. The app option is needed only by the final step. For a whole collection, a
' single user or a single auth user setting, the code then overwrites six V67 function-limit flags
' with the V20 IsEnableOther value. That override runs after the chained conversion, so nothing
' later resets those flags.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption


Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports V31 = DRADEVIO.bt.psa.v4.DataObjectV31.Device.UserAuth
Imports V67 = DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports ConvV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports ConvV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports ConvV67 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity

Namespace V20toV67.UserAuth
    Public Class CUser

        ''' <summary>
        ''' リストの作成用
        ''' </summary>
        ''' <param name="sourceList">データリスト</param>
        ''' <returns>作成したデータリスト</returns>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As V20.CUserInfoCollection, oAppOption As CAppOption) As V67.CUserInfoCollection

            ' The V20 list is taken to V30 in one nested expression, inner call first; oAppOption
            ' is not used until the next line.
            Dim destList = ConvV30.V23toV30.UserAuth.CUser.CreateCollection(ConvV23.V20toV23.UserAuth.CUser.CreateCollection(sourceList))

            Dim result = ConvV67.V30toV67.UserAuth.CUser.CreateCollection(destList, oAppOption)

            ' As in ConvertItem, the six V67 flags of each user copy the V20 IsEnableOther value.
            For i As Integer = 0 To sourceList.Count - 1
                ' Index i pairs each source user with result(i), so this relies on the converted
                ' collection keeping the source's count and order. For example, if the third V20
                ' user's IsEnableOther is True, all six flags on result(2) become True. With an
                ' empty source list the loop body never runs.
                Dim isEnableOther = sourceList(i).AuthUserSetting.FunctionLimit.IsEnableOther
                With result(i).AuthUserSetting.FunctionLimit
                    .IsEnableAddressManualInput = isEnableOther
                    .IsEnableScanToUsb = isEnableOther
                    .IsEnableMobilePrint = isEnableOther
                    .IsEnableWebBrowser = isEnableOther
                    .IsEnableUsbRead = isEnableOther
                    .IsEnableAuthDevice = isEnableOther
                End With
            Next

            Return result

        End Function

        ''' <summary>
        ''' リストの作成用
        ''' </summary>
        ''' <param name="sourceList">データリスト</param>
        ''' <returns>作成したデータリスト</returns>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As V20.CUserInfoCollection,
                   ByRef destList As V67.CUserInfoCollection,
                   ByVal intStartIndex As Integer,
                   oAppOption As CAppOption) As Integer
            Dim _30Collection = ConvV30.V23toV30.UserAuth.CUser.CreateCollection(ConvV23.V20toV23.UserAuth.CUser.CreateCollection(sourceList))


            Return ConvV67.V30toV67.UserAuth.CUser.MoveCollection(_30Collection, destList, intStartIndex, oAppOption)

        End Function


        ''' <summary>
        ''' 変換処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先</returns>
        Public Overloads Shared Function ConvertItem(ByVal source As V20.CUserInfo,
                 ByVal dest As V67.CUserInfo, oAppOption As CAppOption) As V67.CUserInfo


            ' Both intermediate steps receive Nothing as their destination; the caller's dest goes
            ' only to the V30-to-V67 step, along with oAppOption.
            Dim sourcev30 As V30.CUserInfo = ConvV30.V23toV30.UserAuth.CUser.ConvertItem(ConvV23.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)
            Dim destv67 = ConvV67.V30toV67.UserAuth.CUser.ConvertItem(sourcev30, dest, oAppOption)

            ' These six assignments read from the original V20 source, not from the intermediates,
            ' and they must follow the conversion above so that they replace its values for these
            ' flags. If IsEnableOther is False, all six end up False whatever the chain produced.
            destv67.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
            destv67.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
            destv67.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
            destv67.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
            destv67.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
            destv67.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther


            Return destv67

        End Function

        ''' <summary>
        ''' 認証ユーザ設定の構成要素であるCAuthUserSettingクラスの変換処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先</returns>
        Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As V20.Parameter.CAuthUserSetting,
                                                     ByRef dest As V67.Parameter.CAuthUserSetting, oAppOption As CAppOption) As V67.Parameter.CAuthUserSetting

            ' This is the same nested V20-to-V30 chain as in ConvertItem, applied to the auth user
            ' setting on its own.
            Dim sourcev30 = ConvV30.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(ConvV23.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing)
            Dim destv67 = ConvV67.V30toV67.UserAuth.CUser.ConvertAuthUserSetting(sourcev30, dest, oAppOption)

            ' The flag copy is repeated here so that a setting converted on its own gets the same
            ' six values as one converted through ConvertItem. The values come directly from
            ' source.FunctionLimit.
            destv67.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
            destv67.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
            destv67.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
            destv67.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
            destv67.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
            destv67.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther


            Return destv67

        End Function

        ''' <summary>
        ''' 変換処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As V20.Parameter.CTypeCounter,
                                                  ByRef dest As V67.Parameter.CTypeCounter) As V67.Parameter.CTypeCounter

            Dim sourcev23 As V23.Parameter.CTypeCounter = Nothing
            Dim destv30 As V30.Parameter.CTypeCounter = Nothing


            ' Type counters take the plain three-step route with no flag override, and only the
            ' last step receives the caller's dest.
            sourcev23 = ConvV23.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, sourcev23)
            destv30 = ConvV30.V23toV30.UserAuth.CUser.ConvertTypeCounter(sourcev23, destv30)

            Return ConvV67.V30toV67.UserAuth.CUser.ConvertTypeCounter(destv30, dest)

        End Function

        ''' <summary>
        ''' 変換処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As V20.Parameter.CSizeCounter,
                                                  ByRef dest As V67.Parameter.CSizeCounter) As V67.Parameter.CSizeCounter

            Dim sourcev23 As V23.Parameter.CSizeCounter = Nothing
            Dim destv30 As V30.Parameter.CSizeCounter = Nothing


            ' Size counters follow the same route as type counters.
            sourcev23 = ConvV23.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, sourcev23)
            destv30 = ConvV30.V23toV30.UserAuth.CUser.ConvertSizeCounter(sourcev23, destv30)

            Return ConvV67.V30toV67.UserAuth.CUser.ConvertSizeCounter(destv30, dest)

        End Function

    End Class
End Namespace
