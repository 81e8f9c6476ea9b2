' Translates a V66 edit flag into the V322 edit flag of the same name, with one Select Case branch
' per value.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine


Namespace V66toV322.Common
Public Class CCommon
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV66.Device.Common.CEnumDefine.EEditFlag) As DataObjectV322.Device.Common.CEnumDefine.EEditFlag

        ' Seven values are mapped. A value outside them matches no case and reaches End Function
        ' without a Return, so VB yields the enum type's default, zero.
        Select Case objEditFlag
            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

    End Function


End Class
End Namespace
