' Provides shared helpers for the V67-to-V66s conversion. One maps edit flags between the two
' versions' enum types, and the other maps the USB direct-print function limit according to an
' application option.
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V67toV66s.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each V67 edit flag to the V66s flag of the same name. A value that matches no case
        ''' leaves objReturn at its default, which is the V66s enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag) As DataObjectV66s.Device.Common.CEnumDefine.EEditFlag
            Dim objReturn As DataObjectV66s.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
                    objReturn = DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                    objReturn = DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                    objReturn = DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                    objReturn = DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                    objReturn = DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                    objReturn = DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                    objReturn = DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select
            Return objReturn
        End Function

        ''' <summary>
        ''' Convert the Function limit of USB Memory Direct
        ''' </summary>
        Public Shared Function ConvertFunctionLimitV67toV66sforPrint(ByVal source As String, ByVal oAppOption As CAppOption) As String
            ' The comparison is exact and case-sensitive, so only "Off" stays "Off", and anything
            ' else, including Nothing, is treated as enabled. Example: "On" gives "All" when
            ' BulkFunctionConvertTrueIsColor is True and "BlackOnly" when it is False.
            If "Off".Equals(source) Then
                Return "Off"
            Else
                If oAppOption.BulkFunctionConvertTrueIsColor Then
                    Return "All"
                Else
                    Return "BlackOnly"
                End If
            End If
        End Function

    End Class

End Namespace
