' Shared helpers for the V521-to-V611 conversion. GetEditFlag maps the edit-state enum by matching
' member names. ConvertFunctionLimitForMonochrom normalises a function-limit string to one of the
' values kept for a monochrome target.
Imports DRADEVIO.bt.psa.v4.DataObjectV61
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common

Namespace V521toV611.Common
    Public Class CCommon
        ''' <summary>
        ''' Matches each of the seven known members to the member of the same name. Any other value
        ''' reaches Case Else, where Return Nothing yields the enum's default value, the member
        ''' equal to zero.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV521.Device.Common.CEnumDefine.EEditFlag) As DataObjectV611.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Case Else
                    Return Nothing
            End Select

        End Function

        ''' <summary>
        ''' Maps "All" and "Off" to themselves and widens "BlackOnly" to "All". Any other text,
        ''' including an empty string, becomes "Off", and Nothing becomes an empty string. For
        ''' example, "BlackOnly" returns "All" and "Partial" returns "Off".
        ''' </summary>
        Public Shared Function ConvertFunctionLimitForMonochrom(ByVal source As String) As String
            If source Is Nothing Then
                Return ""
            End If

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
