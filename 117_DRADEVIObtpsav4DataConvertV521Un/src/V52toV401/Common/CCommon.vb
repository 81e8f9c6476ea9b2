Imports DRADEVIO.BulkFunctionConvert.Common
Imports DRADEVIO.BulkFunctionConvert.BulkSettingConverter.Common

Namespace V52toV401.Common
''' <summary>
''' Shared helpers for the target-model conversion.
''' </summary>
Public Class CCommon

    ''' <summary>
    ''' Maps each edit flag to the member of the same name. Any value not listed, such as an
    ''' undefined integer cast to the enum, comes back as No_Edit.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV521.Device.Common.CEnumDefine.EEditFlag _
    ) As DataObjectV521.Device.Common.CEnumDefine.EEditFlag

        ' Fallback result for values that match no Case.
        Dim retFlag As DataObjectV521.Device.Common.CEnumDefine.EEditFlag = _
                               DataObjectV521.Device.Common.CEnumDefine.EEditFlag.No_Edit

        Select Case objEditFlag
            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Add
                retFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Add
            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.No_Edit
                retFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.No_Edit
            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Edited
                retFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Edited
            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted
                retFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Stand_By
                retFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Stand_By
            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Error
                retFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Error
            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.None
                retFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.None
        End Select

        Return retFlag

    End Function


End Class
End Namespace
