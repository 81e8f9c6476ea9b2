Namespace V64toV74.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each V64 edit flag to the V74 member of the same name. A value with no Case leaves
        ''' result unassigned, so it returns the V74 enum's zero value. A flag added to the V64 enum
        ''' needs its own Case here.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV64.Device.Common.CEnumDefine.EEditFlag) As DataObjectV74.Device.Common.CEnumDefine.EEditFlag
            Dim result As DataObjectV74.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Add
                    result = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Add

                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.NoChange
                    result = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NoChange

                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.NoLoad
                    result = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NoLoad

                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Update
                    result = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Update

                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.UnAuthorized
                    result = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.UnAuthorized

                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.UnAuthorizedEdit
                    result = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.UnAuthorizedEdit

                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Delete
                    result = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Delete

            End Select
            Return result
        End Function

    End Class

End Namespace
