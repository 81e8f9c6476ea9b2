' Converts V23 user-authentication settings and Active Directory domain info into V40 objects by
' chaining two existing converters. The V23toV30 converter first builds an intermediate V30
' object, and the V30toV40 converter then maps that object into the caller's destination. No state
' is kept between calls.
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40

Namespace V23toV40.UserAuth
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As V23.Device.UserAuth.CAuthSetting, ByRef dest As V40.Device.UserAuth.CAuthSetting) As V40.Device.UserAuth.CAuthSetting
            Dim objSource As V23.Device.UserAuth.CAuthSetting = source
            Dim objResult As V40.Device.UserAuth.CAuthSetting
            Dim objV30 As V30.Device.UserAuth.CAuthSetting
            ' The V30 target starts as Nothing, so the first stage gets no existing V30 object to
            ' fill. Only the second stage receives the caller's dest, and because dest is passed
            ' ByRef that stage may replace the caller's reference.
            Dim objV30Dest As V30.Device.UserAuth.CAuthSetting = Nothing

            objV30 = V23toV30.UserAuth.CAuthSetting.ConvertItem(objSource, objV30Dest)
            objResult = V30toV40.UserAuth.CAuthSetting.ConvertItem(objV30, dest)
            Return objResult

        End Function

        ''' <summary>
        ''' Uses the same two-stage chain as ConvertItem, applied to domain info instead of the
        ''' whole authentication setting.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As V23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As V40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim objSource As V23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = source
            Dim objResult As V40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim objV30 As V30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim objV30Dest As V30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing

            objV30 = V23toV30.UserAuth.CAuthSetting.ConvertList(objSource, objV30Dest)
            objResult = V30toV40.UserAuth.CAuthSetting.ConvertList(objV30, dest)
            Return objResult

        End Function

    End Class
End Namespace
