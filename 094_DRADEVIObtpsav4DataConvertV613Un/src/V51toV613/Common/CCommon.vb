' Holds shared helpers that translate V51 enum and string values into their V613 counterparts.
Namespace V51toV613.Common
Public Class CCommon

    ''' <summary>
    ''' Maps each of the seven V51 edit flags to the V613 member of the same name. Any other value
    ''' falls through to result, which is never assigned, so the V613 enum's default value is
    ''' returned.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV51.Device.Common.CEnumDefine.EEditFlag) As DataObjectV613.Device.Common.CEnumDefine.EEditFlag
        Dim result As DataObjectV613.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

        Return result

    End Function

    ''' <summary>
    ''' Normalises a function-limit string. Nothing becomes an empty string, "All" and "Off" pass
    ''' through, "BlackOnly" widens to "All", and any other text becomes "Off". For example,
    ''' "BlackOnly" gives "All" and "Color" gives "Off".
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
