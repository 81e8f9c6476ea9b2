' Translates a V53 edit flag into the V60 enumeration member of the same name, using one Select
' Case branch per value. The handled states are Appended, Registered, Deleted and Modified, and
' each returns its V60 counterpart directly.
Option Strict On

Namespace V53toV60.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag) _
            As DataObjectV60.Device.Common.CEnumDefine.EEditFlag
            ' Matching is by named member, not by underlying number, so the two enumerations need
            ' not give these members the same numeric values.
            Select Case objEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select

        End Function
    End Class
End Namespace
