' Shared helpers used across the V50-to-V69 conversion. GetEditFlag translates a record edit flag
' between the two versions' enumerations by name.
Namespace V50toV69.Common
''' <summary>
''' Contains common method for convert
''' </summary>
''' <remarks></remarks>
Public Class CCommon

    ''' <summary>
    ''' Get a V69 edit flag
    ''' </summary>
    ''' <param name="objEditFlag">edit flag from version 50</param>
    ''' <returns>V69 edit flag</returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV50.Device.Common.CEnumDefine.EEditFlag) As DataObjectV69.Device.Common.CEnumDefine.EEditFlag
        Dim r As DataObjectV69.Device.Common.CEnumDefine.EEditFlag

        ' Each V50 flag maps to the V69 flag of the same name, and the first matching Case wins. A
        ' value matching no Case leaves r at the enum's default, the value with underlying number
        ' zero.
        Select Case objEditFlag
            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                r = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                r = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                r = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                r = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                r = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
                r = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
                r = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended
        End Select

        Return r
    End Function

End Class
End Namespace
