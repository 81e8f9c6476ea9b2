' Holds shared value mappings used across the V51-to-V65 conversion: one for edit-state flags and
' one that adjusts a function-limit string for monochrome devices.
Namespace V51toV65.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each of the seven V51 edit flags to the V65 member of the same name. Any other
        ''' value reaches Case Else, where returning Nothing from an enum-typed function yields the
        ''' enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV51.Device.Common.CEnumDefine.EEditFlag) As DataObjectV65.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Case Else
                    Return Nothing
            End Select
        End Function
        ''' <summary>
        ''' Nothing returns an empty string. "All" and "Off" pass through unchanged, and "BlackOnly"
        ''' is widened to "All". Any other text, including the empty string, becomes "Off".
        ''' </summary>
        Public Shared Function ConvertFunctionLimitForMonochrom(ByVal source As String) As String
            If source Is Nothing Then Return ""

            Select Case source
                Case "All"
                    Return (source)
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
