' Shared helpers for the V51 to V69 conversion: mapping the edit-flag enum between versions and
' normalising a function-limit string for monochrome devices.
Namespace V51toV69.Common
Public Class CCommon

    ''' <summary>
    ''' Maps each V51 edit flag to the V69 member of the same name by listing the cases. A value
    ''' that matches no case returns the default value of the V69 enum, because retEditFlag is then
    ''' never assigned.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV51.Device.Common.CEnumDefine.EEditFlag) As DataObjectV69.Device.Common.CEnumDefine.EEditFlag
        Dim retEditFlag As DataObjectV69.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
                retEditFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended
                retEditFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
                retEditFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted
                retEditFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
                retEditFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
                retEditFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnError
                retEditFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.OnError
        End Select

        Return retEditFlag
    End Function

    ''' <summary>
    ''' For example "BlackOnly" becomes "All", while "All" and "Off" stay as they are. Nothing
    ''' becomes an empty string, and any other text, an empty string included, becomes "Off".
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
