' Converts V23 authentication settings to V612. Each value runs through the V23→V30 CAuthSetting
' converter with Nothing as destination, then through the V30→V612 converter with the caller's
' ByRef dest, and the second result is returned. Both methods work this way and keep no state
' between calls.
Option Strict On
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.PluginInterface

Namespace V23toV612.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' IsMonochrom is forwarded only to the V30→V612 step. The V23→V30 step converts without
        ''' it, so only the second step can vary its output by that flag.
        ''' </summary>
        Public Shared Function ConvertItem _
                        (ByVal source As v2.DataObjectV23.Device.UserAuth.CAuthSetting _
                        , ByRef dest As v4.DataObjectV612.Device.UserAuth.CAuthSetting _
                        , ByVal IsMonochrom As Boolean _
                        ) As DataObjectV612.Device.UserAuth.CAuthSetting

            'V23→V30
            Dim oV30CAuthSetting As v3.DataObjectV30.Device.UserAuth.CAuthSetting
            Dim sV23CAuthSetting As v2.DataObjectV23.Device.UserAuth.CAuthSetting
            sV23CAuthSetting = source
            oV30CAuthSetting = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(sV23CAuthSetting, Nothing)

            'V30→V612
            ConvertItem _
                = v4.DataConvertV612.UnityToUnity.V30toV612.UserAuth.CAuthSetting.ConvertItem(oV30CAuthSetting, dest, IsMonochrom)

        End Function

        ''' <summary>
        ''' ConvertList converts one CActiveDirectoryDomainInfo through the same two hops as
        ''' ConvertItem, passing dest only to the V30→V612 step and returning that step's result.
        ''' </summary>
        Public Shared Function ConvertList _
                    (ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                    , ByRef dest As v4.DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            'V23→V30
            Dim oV30CActiveDirectoryDomainInfo As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim sV23CActiveDirectoryDomainInfo As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            sV23CActiveDirectoryDomainInfo = source
            oV30CActiveDirectoryDomainInfo = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(sV23CActiveDirectoryDomainInfo, Nothing)

            'V30→V612
            ConvertList _
           = v4.DataConvertV612.UnityToUnity.V30toV612.UserAuth.CAuthSetting.ConvertList(oV30CActiveDirectoryDomainInfo, dest)

        End Function

    End Class

End Namespace
