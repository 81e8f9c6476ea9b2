' Converts V2.3 authentication settings and Active Directory domain information into V6.3 form by
' chaining the V2.3-to-V3.0 converter and the V3.0-to-V6.3 converter; no state is kept between
' calls.
Option Strict On
Option Explicit On
Option Compare Binary

Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V23toV63.UserAuth
    Public Class CAuthSetting
        ''=============================================================================
        ''/**
        '' * @brief   CAuthSetting情報の変換
        '' * @param   [in]CAuthSetting
        '' * @return  変換後CAuthSetting
        '' */
        Public Shared Function ConvertItem(ByVal source As V2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As V4.DataObjectV63.Device.UserAuth.CAuthSetting, ByVal IsMonochrom As Boolean) As V4.DataObjectV63.Device.UserAuth.CAuthSetting
            Dim _source = source
            ' IsMonochrom is given only to the V6.3 stage, so the V3.0 intermediate is built
            ' without it and without any destination.
            Return V30toV63.UserAuth.CAuthSetting.ConvertItem( _
                V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem( _
                    _source, Nothing) _
                    , dest _
                    , IsMonochrom _
                )
        End Function

        ''=============================================================================
        ''/**
        '' * @brief   CActiveDirectoryDomainInfo情報のList変換
        '' * @param   [in]CActiveDirectoryDomainInfo
        '' * @return  変換後CActiveDirectoryDomainInfo
        '' */
        Public Shared Function ConvertList(ByVal source As V2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As V4.DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V4.DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim _source = source
            ' Domain information follows the same path: the first stage gets Nothing as its
            ' destination, and the caller's dest, taken by reference here, is forwarded to the
            ' second stage.
            Return V30toV63.UserAuth.CAuthSetting.ConvertList( _
                V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(_source, Nothing) _
                , dest _
                )
        End Function

   End Class
End Namespace
