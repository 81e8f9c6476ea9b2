' Converts V2.3 user entries and their authentication settings and counters into V5.3 form in two
' steps. The V2.3-to-V3.0 converter of the same name runs first, and its V3.0 result goes straight
' into the V3.0-to-V5.3 converter. The application option object is handed only to the second
' step, so the V2.3-to-V3.0 conversion never sees it. The counter conversions take no option at
' all. Destinations go only to the second step, since the first gets Nothing or no destination.
' The methods share no state, so they can be called in any order.
Option Strict On
Option Explicit On
Option Compare Binary

Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V23toV53.UserAuth
    ''' <summary>
    ''' Only shared functions, with no instance state.
    ''' </summary>
    Public Class CUser
        ''=============================================================================
        ''/**
        '' * @brief   CUserInfoCollectionの生成
        '' * @param   [in]CUserInfoCollection
        '' * @return  作成したCUserInfoCollection
        '' */
        Public Shared Function CreateCollection( _
              ByVal sourceList As V2.DataObjectV23.Device.UserAuth.CUserInfoCollection _
            , ByVal oAppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption _
            ) As V4.DataObjectV53.Device.UserAuth.CUserInfoCollection
            ' The V3.0 collection built from sourceList is only an intermediate value; oAppOption
            ' travels with it into the V5.3 stage, which builds the returned collection.
            Return V30toV53.UserAuth.CUser.CreateCollection( _
                V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                        sourceList) _
                            , oAppOption _
                )
        End Function

        ''=============================================================================
        ''/**
        '' * @brief   CUserInfoCollectionの移動
        '' * @param   [in]CUserInfoCollection
        '' * @return  V30toV53変換の戻り値
        '' */
        Public Shared Function MoveCollection( _
              ByVal sourceList As V2.DataObjectV23.Device.UserAuth.CUserInfoCollection _
            , ByRef destList As V4.DataObjectV53.Device.UserAuth.CUserInfoCollection _
            , ByVal intStartIndex As Integer _
            , ByVal oAppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption _
            ) As Integer

            ' The full V3.0 collection is created before the move starts, so a failure in the
            ' first stage happens before destList is handed on. intStartIndex goes to the V5.3
            ' stage unchanged, and that stage's Integer result is returned as is.
            Return V30toV53.UserAuth.CUser.MoveCollection( _
                V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                    sourceList _
                        ) _
                , destList _
                , intStartIndex _
                , oAppOption _
            )
        End Function

        ''=============================================================================
        ''/**
        '' * @brief   CUserInfoの変換
        '' * @param   [in]CUserInfo(v2desc)
        '' * @return  変換後CUserInfo
        '' */
        Public Shared Function ConvertItem( _
            ByVal source As V2.DataObjectV23.Device.UserAuth.CUserInfo _
            , ByVal dest As V4.DataObjectV53.Device.UserAuth.CUserInfo _
            , ByVal oAppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption _
            ) As V4.DataObjectV53.Device.UserAuth.CUserInfo
            ' The V3.0 item is built without a destination; dest, taken by value here, and
            ' oAppOption are given only to the V5.3 stage.
            Return V30toV53.UserAuth.CUser.ConvertItem( _
                    V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing) _
                    , dest _
                    , oAppOption _
                )
        End Function

        ''=============================================================================
        ''/**
        '' * @brief   CAuthUserSettingの変換
        '' * @param   [in]CAuthUserSetting
        '' * @return  変換後CAuthUserSetting
        '' */
        Public Shared Function ConvertAuthUserSetting( _
             ByVal source As V2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting _
            , ByRef dest As V4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting _
            , ByVal oAppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption _
            ) As V4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting
            Dim _source = source
            ' Authentication user settings follow the same path, with the caller's dest and
            ' oAppOption reaching only the second stage.
            Return V30toV53.UserAuth.CUser.ConvertAuthUserSetting( _
                V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
                        _source, Nothing _
                                    ) _
                            , dest _
                            , oAppOption _
                )
        End Function

        ''=============================================================================
        ''/**
        '' * @brief   CTypeCounter(所有用)の変換
        '' * @param   [in]CTypeCounter
        '' * @return  変換後CTypeCounter
        '' */
        Public Shared Function ConvertTypeCounter( _
             ByVal source As V2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter _
            , ByRef dest As V4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter _
            ) As V4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter

            Dim _source = source
            ' This counter conversion uses this class's own first- and second-stage converters
            ' rather than the track converter's, and takes no application option.
            Return V30toV53.UserAuth.CUser.ConvertTypeCounter( _
                V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter( _
                        _source, Nothing _
                                    ) _
                            , dest _
                )
        End Function

        ''=============================================================================
        ''/**
        '' * @brief   CSizeCounter(所有用)の変換
        '' * @param   [in]CSizeCounter
        '' * @return  変換後CSizeCounter
        '' */
        Public Shared Function ConvertSizeCounter( _
             ByVal source As V2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter _
            , ByRef dest As V4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter _
            ) As V4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter

            Dim _source = source
            ' Size counters are converted the same way; the returned object is whatever the V5.3
            ' stage returns, with no further change here.
            Return V30toV53.UserAuth.CUser.ConvertSizeCounter( _
                V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter( _
                        _source, Nothing _
                                    ) _
                            , dest _
                )
        End Function

    End Class
End Namespace
