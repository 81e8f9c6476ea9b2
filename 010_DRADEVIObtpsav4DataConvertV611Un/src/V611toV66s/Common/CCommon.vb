' Shared helpers for the V611-to-V66s conversion. One maps edit-state enum values by member name;
' the other turns a print function-limit string into a V66s value chosen by an app option.
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V611toV66s.Common
Public Class CCommon
    ''' <summary>
    ''' Each listed V611 member maps to the V66s member of the same name. Any other value reaches
    ''' End Function with no Return, so the function yields the enum's default value.
    ''' </summary>
    Public Shared Function GetEditFlag(objEditFlag As DataObjectV611.Device.Common.CEnumDefine.EEditFlag) As DataObjectV66s.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            Case Else

        End Select
    End Function
    ''' <summary>
    ''' Only an exact, case-sensitive 'Off' is kept. Any other source, including Nothing, becomes
    ''' 'All' when BulkFunctionConvertTrueIsColor is True and 'BlackOnly' otherwise; for example,
    ''' 'On' with the option False gives 'BlackOnly'.
    ''' </summary>
    Public Shared Function ConvertFunctionLimitV611toV66sforPrint(source As String, oAppOption As CAppOption) As String
        If "Off".Equals(source) = True Then
            Return "Off"
        Else
            If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                Return "All"
            Else
                Return "BlackOnly"
            End If
        End If
    End Function
End Class
End Namespace
