' Shared helpers for the V51 to V521 conversion. One maps the edit-state enum between the two
' versions, and the other normalises a function-limit setting string (All, BlackOnly, Off) for the
' monochrome case.
Namespace V51toV521.Common
Public Class CCommon

    ''' <summary>
    ''' Maps each V51 edit flag to the V521 member of the same name. A value not listed leaves
    ''' objReturn at Nothing, which for an enum is its zero value.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV51.Device.Common.CEnumDefine.EEditFlag) As DataObjectV521.Device.Common.CEnumDefine.EEditFlag
        Dim objReturn As DataObjectV521.Device.Common.CEnumDefine.EEditFlag = Nothing
        Select Case objEditFlag
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
                objReturn = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended
                objReturn = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted
                objReturn = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
                objReturn = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                objReturn = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnError
                objReturn = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                objReturn = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
        Return objReturn

    End Function

    ''' <summary>
    ''' Nothing becomes an empty string. All and Off pass through, BlackOnly widens to All, and any
    ''' other text, including an empty string, becomes Off. For example, BlackOnly returns All and
    ''' an unknown value such as Partial returns Off.
    ''' </summary>
    Public Shared Function ConvertFunctionLimitForMonochrom(ByVal source As String) As String

        Dim ret As String
        If source Is Nothing Then
            ret = ""
        Else
            Select Case source
                Case "All"
                    ret = source
                Case "BlackOnly"
                    ret = "All"
                Case "Off"
                    ret = source
                Case Else
                    ret = "Off"
            End Select
        End If
        Return ret

    End Function

End Class
End Namespace
