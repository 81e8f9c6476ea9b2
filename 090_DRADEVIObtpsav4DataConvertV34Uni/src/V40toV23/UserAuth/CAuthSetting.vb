' Converts V40 user-authentication settings to V23 by chaining two converters: each method runs
' the V40-to-V30 converter first, then passes its V30 result to the V30-to-V23 converter. The V30
' object lives only in a local, so nothing is shared between calls.
Option Strict On
Option Explicit On
Option Infer Off

Namespace V40toV23.UserAuth
    Public Class CAuthSetting
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV40.Device.UserAuth.CAuthSetting, ByRef dest As v2.DataObjectV23.Device.UserAuth.CAuthSetting) As v2.DataObjectV23.Device.UserAuth.CAuthSetting

            'V40 -> V30
            Dim middle As v3.DataObjectV30.Device.UserAuth.CAuthSetting
            ' Nothing is passed as the V30 destination, so no caller object is touched by the
            ' first stage; only dest goes to the second stage.
            middle = V40toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing)

            'V30 -> V23
            ConvertItem = V30toV23.UserAuth.CAuthSetting.ConvertItem(middle, dest)

        End Function

        Public Shared Function ConvertList(ByVal source As v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            'V40 -> V30
            Dim middle As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = V40toV30.UserAuth.CAuthSetting.ConvertList(source)

            'V30 -> V23
            ConvertList = V30toV23.UserAuth.CAuthSetting.ConvertList(middle)

        End Function
    End Class
End Namespace
