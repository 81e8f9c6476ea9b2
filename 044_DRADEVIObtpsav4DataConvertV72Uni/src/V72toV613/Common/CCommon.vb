' Holds shared helpers that map V72 values to V613 values: an edit-flag enum translation, and a
' print function-limit string translation driven by an app option.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine

Namespace V72toV613.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each V72 edit flag to the V613 member of the same name. A value matching none of
        ''' the seven cases falls through and returns the unassigned local, which holds the V613
        ''' enum's default value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag) As DataObjectV613.Device.Common.CEnumDefine.EEditFlag
            Dim objRetEditFlag As DataObjectV613.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return EEditFlag.Modified
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return EEditFlag.Appended
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return EEditFlag.Deleted
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return EEditFlag.Registered
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return EEditFlag.NotRegistered
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return EEditFlag.OnError
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return EEditFlag.OnErrorDuplicate
            End Select

            Return objRetEditFlag
        End Function

        ' Convert Common setting limit
        '  V72 'Off', 'BlackOnly', 'All'
        '  V613 'Off', 'BlackOnly', 'All'
        Public Shared Function ConvertFunctionLimitV72toV613forPrint(ByVal source As String, _
                                                          ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String

            ' Only an exact "Off" is kept. Any other source, "BlackOnly" included, becomes "All"
            ' when BulkFunctionConvertTrueIsColor is set and "BlackOnly" otherwise, so source
            ' "BlackOnly" with the option on yields "All".
            If "Off".Equals(source) Then
                Return "Off"
            ElseIf oAppOption.BulkFunctionConvertTrueIsColor Then
                Return "All"
            Else
                Return "BlackOnly"
            End If
        End Function

    End Class
End Namespace
