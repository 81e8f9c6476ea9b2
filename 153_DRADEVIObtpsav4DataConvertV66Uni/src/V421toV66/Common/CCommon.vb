Namespace V421toV66.Common
    Public Class CCommon

        ''' <summary>
        ''' GetEditFlag
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV421.Device.Common.CEnumDefine.EEditFlag) As DataObjectV66.Device.Common.CEnumDefine.EEditFlag
            ' This is never assigned, so Case Else returns the enum member whose value is zero.
            Dim defaultFlag As DataObjectV66.Device.Common.CEnumDefine.EEditFlag
            ' Flags are matched by member name, not by numeric value, so the two enums may number
            ' their members differently. Any V421 value without a case here falls to Case Else.
            Select Case objEditFlag
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Add
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.None
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.None
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Edit
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Edit
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.CannotDo
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.CannotDo
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.WriteError
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.WriteError
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.EraseError
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.EraseError
                Case Else
                    Return defaultFlag
            End Select
        End Function

    End Class
End Namespace
