' Translates the edit-state flag of a V52 record into the same-named flag of the V611 model, one
' enum member at a time. Because each member is matched by name, the result does not depend on the
' two enums sharing numeric values.
Option Strict Off
Option Explicit On

Namespace V52toV611.Common

    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV52.Device.Common.CEnumDefine.EEditFlag) As DataObjectV611.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            ' Reached for any value not listed above. Nothing converted to an enum return type
            ' yields that enum's zero value, whichever member that is.
            Return Nothing
        End Function

    End Class

End Namespace
