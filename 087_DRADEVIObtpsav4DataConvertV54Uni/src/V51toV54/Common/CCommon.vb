' Shared conversion helpers. One maps edit flags between the V51 and V54 enum types, and the other
' rewrites a function limit string for a monochrome device.
Namespace V51toV54.Common
Public Class CCommon

    ''' <summary>
    ''' Maps each V51 edit flag to the V54 member of the same name case by case, so the result does
    ''' not depend on the two enums having equal numeric values.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

    End Function

    ''' <summary>
    ''' Convert FunctionLimit for Monochrom device
    ''' </summary>
    Public Shared Function ConvertFunctionLimitForMonochrom(ByVal source As String) As String

        ' A Nothing input returns an empty string rather than Nothing.
        If (source Is Nothing) Then
            Return ""
        End If

        ' "BlackOnly" becomes "All", and "All" and "Off" pass through unchanged. Any other string,
        ' for example "Color", becomes "Off".
        Select Case source
            Case "All"
                Return source
            Case "BlackOnly"
                Return "All"
            Case "Off"
                Return source
            Case Else
                Return "Off"
        End Select

    End Function

End Class
End Namespace
