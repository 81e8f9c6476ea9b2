' Maps a v401 edit flag to the v69 flag of the same name: Appended, Registered, Deleted and
' Modified. Only the first Case that matches runs.
Namespace V401toV69.Common
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV401.Device.Common.CEnumDefine.EEditFlag) As DataObjectV69.Device.Common.CEnumDefine.EEditFlag
            Dim editFlag As DataObjectV69.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended
                    editFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                    editFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                    editFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                    editFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                    editFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                    editFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                    editFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select
            ' A source value that matches no Case leaves editFlag unassigned, so the enum's zero
            ' value is returned.
            Return editFlag

        End Function

    End Class
End Namespace
