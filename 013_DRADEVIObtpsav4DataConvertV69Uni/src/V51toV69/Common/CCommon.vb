Namespace V51toV69.Common
Public Class CCommon

    ''' <summary>
    ''' Maps each V51 edit flag to the V69 flag of the same name.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV51.Device.Common.CEnumDefine.EEditFlag) As DataObjectV69.Device.Common.CEnumDefine.EEditFlag
        Dim retEditFlag As DataObjectV69.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NotEdit
                retEditFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.NotEdit
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Add
                retEditFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Add
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Edit
                retEditFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Edit
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Delete
                retEditFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Delete
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Replace
                retEditFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Replace
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Copy
                retEditFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Copy
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Error
                retEditFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Error
        End Select

        Return retEditFlag
    End Function

    ''' <summary>
    ''' Adjusts an "All / BlackOnly / Off" permission for a monochrome machine, so a black-only
    ''' permission becomes full permission. Examples: "BlackOnly" gives "All", "All" and "Off" are
    ''' returned unchanged, and "" or any other value gives "Off".
    ''' </summary>
    Public Shared Function ConvertFunctionLimitForMonochrom(ByVal source As String) As String
        ' Nothing gives an empty string rather than "Off", so a missing value stays
        ' distinguishable from a denied one.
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
