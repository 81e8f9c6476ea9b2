' Shared helpers that map V521 values to their V66 form: the edit-state enum and the
' function-limit strings.
Namespace V521toV66.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each listed V521 edit state to the V66 member of the same name.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV521.Device.Common.CEnumDefine.EEditFlag) As DataObjectV66.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case objEditFlag.Modified
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                Case objEditFlag.Registered
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
                Case objEditFlag.Appended
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
                Case objEditFlag.Deleted
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case objEditFlag.Registered
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
                Case objEditFlag.Registered
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
                Case objEditFlag.Registered
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select
        End Function

        ''' <summary>
        ''' Collapses the three-level function-limit string for monochrome use. "BlackOnly" becomes
        ''' "All", while "All" and "Off" pass through unchanged. Nothing becomes an empty string,
        ''' and any other text becomes "Off".
        ''' </summary>
        Public Shared Function ConvertFunctionLimitForMonochrom(ByVal source As String) As String
            If source Is Nothing Then
                Return ""
            Else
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
            End If
        End Function

    End Class
End Namespace
