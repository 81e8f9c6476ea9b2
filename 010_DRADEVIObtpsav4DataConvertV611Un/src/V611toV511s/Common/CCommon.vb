' Translates a V611 edit-state flag into the V511s flag with the same member name, one Case per
' known member. A value outside the listed cases falls through to Return Nothing, which for an
' enum return type gives its zero value.
Imports KSS = DRADEVIO.bt.psa.v4.DataObjectV511s

Namespace V611toV511s.Common
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV611.Device.Common.CEnumDefine.EEditFlag) As DataObjectV511s.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return KSS.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return KSS.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return KSS.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return KSS.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return KSS.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return KSS.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return KSS.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            ' Reached only for a flag not matched above. The caller receives the enum's default
            ' value.
            Return Nothing

        End Function

    End Class

End Namespace
