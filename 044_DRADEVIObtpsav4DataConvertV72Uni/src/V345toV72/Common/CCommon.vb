Namespace V345toV72.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each older edit flag to the newer flag of the same name. A value that no Case
        ''' matches leaves result at its default, which is the newer enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(objEditFlag As DataObjectV345.Device.Common.CEnumDefine.EEditFlag) As DataObjectV72.Device.Common.CEnumDefine.EEditFlag
            Dim result As DataObjectV72.Device.Common.CEnumDefine.EEditFlag

            ' Members are matched by name, not by number, so the two enums can order or number
            ' their members differently.
            Select Case objEditFlag
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Added
                    result = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Added
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
                    result = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                    result = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.None
                    result = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.None
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.PartialModified
                    result = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.PartialModified
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Renamed
                    result = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Renamed
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.ModifiedAndRenamed
                    result = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.ModifiedAndRenamed
            End Select

            Return result
        End Function

    End Class
End Namespace
