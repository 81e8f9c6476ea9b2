' Converts user information from the 2020 model to the 5.3 model, through the 2.3 and 3.0 shapes.
' Each method hands its input to the 2020→2.3 and 2.3→3.0 converters, then to the 3.0→5.3
' converter. Only that last converter receives the application options and the caller's
' destination. ConvertItem and ConvertAuthUserSetting then do one more step after the chain: they
' overwrite six function-limit flags in the result with the source's single IsEnableOther value.
' This step must come after the chain, so that these values win over what the chain produced. No
' state is shared between calls.
Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject
Imports V20toV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports V23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V20toV53.UserAuth
    '''--------------------------------------------------------------------------------
    ''' <summary>
    '''     ユーザ認証機能の単位を持つもの </summary>
    ''' <remarks>
    ''' </remarks>
    '''--------------------------------------------------------------------------------
    Public Class CUser
        '''*******************************************************************************
        ''' <summary>
        '''     ユーザ情報コレクションのコンバート（Unity2020 → Unity5.3）メソッド </summary>
        ''' <param name="sourceList">変換元コレクションクラス </param>
        ''' <returns>               変換後のコレクションクラス </returns>
        ''' <remarks>
        ''' </remarks>
        '''*******************************************************************************
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV20.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As CAppOption) As DataObjectV53.Device.UserAuth.CUserInfoCollection
            ' oAppOption is consumed only by the 3.0→5.3 stage; the earlier stages take only the
            ' collection. The collection returned is newly built by that last stage.
            Return V30toV53.UserAuth.CUser.CreateCollection(V23toV30.UserAuth.CUser.CreateCollection(V20toV23.UserAuth.CUser.CreateCollection(sourceList)), oAppOption)
        End Function

        '''*******************************************************************************
        ''' <summary>
        '''     ユーザ情報コレクションのコンバート（Unity2020 → Unity5.3）メソッド </summary>
        ''' <param name="sourceList">変換元コレクションクラス </param>
        ''' <param name="destList"> destList  変換先クラス </param>
        ''' <param name="intStartIndex">intStartIndex 開始インデックス </param>
        ''' <returns>               変換後のコレクションクラス </returns>
        ''' <remarks>
        ''' </remarks>
        '''*******************************************************************************
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV20.Device.UserAuth.CUserInfoCollection, _
                                                        ByRef destList As DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                                                        ByVal intStartIndex As Integer, _
                                                        ByVal oAppOption As CAppOption) As Integer

            ' The earlier stages build temporary 2.3 and 3.0 collections with CreateCollection.
            ' Only the final stage moves entries into destList from intStartIndex, using
            ' oAppOption. Its Integer result is returned unchanged.
            Return V30toV53.UserAuth.CUser.MoveCollection(V23toV30.UserAuth.CUser.CreateCollection(V20toV23.UserAuth.CUser.CreateCollection(sourceList)), destList, intStartIndex, oAppOption)

        End Function

        '''*******************************************************************************
        ''' <summary>
        '''     ユーザ情報のコンバート（Unity2020 → Unity5.3）メソッド </summary>
        ''' <param name="source">         変換元クラス </param>
        ''' <param name="dest">         変換先クラス </param>
        ''' <returns>               変換後のクラス </returns>
        ''' <remarks>
        ''' </remarks>
        '''*******************************************************************************
        Public Shared Function ConvertItem(ByVal source As DataObjectV20.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV53.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DataObjectV53.Device.UserAuth.CUserInfo
            ' Holds the object returned by the full chain, so the flags can be adjusted before it
            ' goes back to the caller.
            Dim dataDest As DataObjectV53.Device.UserAuth.CUserInfo

            ' dest is ByVal here, so the caller's variable is never reassigned; callers must use
            ' the return value. The two intermediate stages get Nothing as their destination.
            dataDest = V30toV53.UserAuth.CUser.ConvertItem(V23toV30.UserAuth.CUser.ConvertItem(V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing), dest, oAppOption)

            '以下は機能語リストにないのでV20からV53の場合判定できない、機能語リストにない項目はV20から入ってこないので下記でよい
            '装置認証，USBからのプリント
            dataDest.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
            ' Each of these six flags copies the same source value. For example, if source
            ' IsEnableOther is False, all six become False, whatever the chain set. If it is True,
            ' all six become True. The other flags keep the chain's result.
            dataDest.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
            dataDest.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
            dataDest.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
            dataDest.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
            dataDest.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther

            ' Returns the chain's object with the six overwritten flags. No other field changes
            ' after the chain.
            Return dataDest
        End Function

        '''*******************************************************************************
        ''' <summary>
        '''     ユーザ認証機能の個人設定を変換するクラスのコンバート（Unity2020 → Unity5.3）メソッド </summary>
        ''' <param name="source">         変換元クラス </param>
        ''' <param name="dest">         変換先クラス </param>
        ''' <returns>               変換後のクラス </returns>
        ''' <remarks>
        ''' </remarks>
        '''*******************************************************************************
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting
            ' Receives the 5.3 personal setting produced by the chain, before the function-limit
            ' override is applied.
            Dim dataDest As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting

            ' This is the same chain as in ConvertItem, but at the level of the personal-setting
            ' object. oAppOption and dest reach only the final stage.
            dataDest = V30toV53.UserAuth.CUser.ConvertAuthUserSetting(V23toV30.UserAuth.CUser.ConvertAuthUserSetting(V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing), dest, oAppOption)

            '以下は機能語リストにないのでV20からV53の場合判定できない、機能語リストにない項目はV20から入ってこないので下記でよい
            '装置認証，USBからのプリント
            dataDest.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
            ' Like ConvertItem, this sets all six flags from one source IsEnableOther value. So
            ' both entry points give the same flag values for the same source.
            dataDest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
            dataDest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
            dataDest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
            dataDest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
            dataDest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther

            ' Returns the setting that the chain built, with its six function-limit flags
            ' overwritten.
            Return dataDest
        End Function

        '''*******************************************************************************
        ''' <summary>
        '''     タイプ別カウンタ数の数のコンバート（Unity2020 → Unity5.3）メソッド </summary>
        ''' <param name="source">         変換元クラス </param>
        ''' <param name="dest">         変換先クラス </param>
        ''' <returns>               変換後のクラス </returns>
        ''' <remarks>
        ''' </remarks>
        '''*******************************************************************************
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            ' Per-type counters pass through the plain chain. No override follows, and no
            ' application options are needed.
            Return V30toV53.UserAuth.CUser.ConvertTypeCounter(V23toV30.UserAuth.CUser.ConvertTypeCounter(V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)
        End Function

        '''*******************************************************************************
        ''' <summary>
        '''     サイズ別カウンタ数の数のコンバート（Unity2020 → Unity5.3）メソッド </summary>
        ''' <param name="source">         変換元クラス </param>
        ''' <param name="dest">         変換先クラス </param>
        ''' <returns>               変換後のクラス </returns>
        ''' <remarks>
        ''' </remarks>
        '''*******************************************************************************
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            ' Per-size counters pass through the same plain chain. Only the final stage sees dest.
            Return V30toV53.UserAuth.CUser.ConvertSizeCounter(V23toV30.UserAuth.CUser.ConvertSizeCounter(V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)
        End Function

    End Class
End Namespace
