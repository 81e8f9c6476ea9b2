Namespace V42tov51.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps member by member rather than by casting, so the two enums need not share numeric
        ''' values. A value with no Case here leaves retVal at its default, the new enum's zero
        ''' value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag) As DataObjectV51.Device.Common.CEnumDefine.EEditFlag
            Dim retVal As DataObjectV51.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Add
                    retVal = DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Delete
                    retVal = DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Edit
                    retVal = DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Edit
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.EnableEdit
                    retVal = DataObjectV51.Device.Common.CEnumDefine.EEditFlag.EnableEdit
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Copy
                    retVal = DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Copy
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.CopyEnableEdit
                    retVal = DataObjectV51.Device.Common.CEnumDefine.EEditFlag.CopyEnableEdit
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.DeleteHold
                    retVal = DataObjectV51.Device.Common.CEnumDefine.EEditFlag.DeleteHold
            End Select

            Return retVal
        End Function
    End Class
End Namespace
