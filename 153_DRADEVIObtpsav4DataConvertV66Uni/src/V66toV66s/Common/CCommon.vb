' Small shared helpers for the V66 to V66s conversion. One maps an edit-state enum value by value,
' and the other turns a print function-limit string into a value based on an application option.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V66toV66s.Common
Public Class CCommon

#Region "Method"

    ''' <summary>
    ''' Maps each of the seven named edit flags to the member of the same name. A value not listed
    ''' falls out of the Select without a Return, so the function yields the enum's default zero
    ''' value.
    ''' </summary>
    Public Shared Function GetEditFlag(objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag

            Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

    End Function


    ''' <summary>
    ''' Only an exact, case-sensitive "Off" is kept. Because Equals is called on the literal, a
    ''' Nothing source does not throw and is treated like any other non-"Off" value. Any such value
    ''' becomes "All" when BulkFunctionConvertTrueIsColor is True and "BlackOnly" otherwise; for
    ''' example, "On" with the option False gives "BlackOnly".
    ''' </summary>
    Public Shared Function ConvertFunctionLimitV66toV66sforPrint(ByVal source As String, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
        If "Off".Equals(source) Then
            Return "Off"
        End If

        If oAppOption.BulkFunctionConvertTrueIsColor Then
            Return "All"
        End If

        Return "BlackOnly"
    End Function

#End Region
End Class
End Namespace
