' Shared helpers for V521-to-V55 value mapping. GetEditFlag translates an edit-state enum member
' by member, and ConvertFunctionLimitForMonochrom normalises a function-limit string for a
' monochrome target.
Namespace V521toV55.Common
Public Class CCommon
    ''' <summary>
    ''' Each V521 member maps to the V55 member of the same name, so the mapping does not depend on
    ''' the two enums sharing numeric values.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV521.Device.Common.CEnumDefine.EEditFlag) As DataObjectV55.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag

            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function


    Public Shared Function ConvertFunctionLimitForMonochrom(ByVal source As String) As String
        'FunctionLimit表記をモノクロ用に変換する

        'FunctionLimitの値を返す
        If source Is Nothing Then
            Return ""
        End If

        Select Case source
            Case "All"
                'そのまま
                Return source
            ' BlackOnly is widened to All. For example, a setting limited to black-only use comes
            ' back as full use in the monochrome form.
            Case "BlackOnly"
                Return "All"
            Case "Off"
                '元からオフ
                Return source
            ' Any unrecognised text falls to Off rather than being passed through.
            Case Else
                'Unknown
                Return "Off"
        End Select
    End Function

End Class
End Namespace
