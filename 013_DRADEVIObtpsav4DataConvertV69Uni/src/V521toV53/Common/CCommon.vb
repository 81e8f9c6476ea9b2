' Shared helpers for the V521 to V53 conversion: one maps edit-flag enum values across versions by
' name, the other adjusts a function-limit string for monochrome use.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace V521toV53.Common
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV521.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
            ' Each V521 flag maps to the V53 flag of the same name, not by numeric value; a value
            ' not listed falls out of the Select, and the function then returns the default of the
            ' V53 enum, which is 0.
            Select Case objEditFlag
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

        Public Shared Function ConvertFunctionLimitForMonochrom(ByVal source As String) As String
            If source Is Nothing Then
                Return ""
            End If
            ' Nothing gives an empty string; "BlackOnly" becomes "All", "All" and "Off" pass
            ' through unchanged, and any other text, including an empty string, becomes "Off".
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
