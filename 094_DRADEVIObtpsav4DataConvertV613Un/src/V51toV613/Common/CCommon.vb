Namespace V51toV613.Common
Public Class CCommon

    ''' <summary>
    ''' Maps each V51 edit flag to the V613 value of the same name. Any value not listed leaves
    ''' result unassigned, so the V613 enum's zero value is returned.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV51.Device.Common.CEnumDefine.EEditFlag) As DataObjectV613.Device.Common.CEnumDefine.EEditFlag
        Dim result As DataObjectV613.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Add
                result = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Add
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Delete
                result = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Delete
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.DeleteKey
                result = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.DeleteKey
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Edit
                result = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Edit
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OverWrite
                result = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OverWrite
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Private
                result = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Private
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Unknown
                result = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Unknown
        End Select

        Return result

    End Function

    ''' <summary>
    ''' Nothing becomes an empty string, not Off. All and Off pass through unchanged, and BlackOnly
    ''' widens to All. Any other value becomes Off.
    ''' </summary>
    Public Shared Function ConvertFunctionLimitForMonochrom(ByVal source As String) As String
        If (source Is Nothing) Then
            Return ""
        Else
            Select Case (source)
                Case "All"
                    Return source
                Case "BlackOnly"
                    Return "All"
                Case "Off"
                    Return source
                Case Else
                    Return "Off"
            End Select
        End If
    End Function
End Class
End Namespace
