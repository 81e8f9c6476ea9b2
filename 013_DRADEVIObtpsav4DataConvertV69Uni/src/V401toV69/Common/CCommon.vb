Namespace V401toV69.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each V401 edit flag to the V69 member of the same name. A value not listed falls
        ''' through and returns the enum's zero value, because editFlag is never assigned.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV401.Device.Common.CEnumDefine.EEditFlag) As DataObjectV69.Device.Common.CEnumDefine.EEditFlag
            Dim editFlag As DataObjectV69.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.ADD
                    editFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.ADD
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NONE
                    editFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.NONE
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.REMOVE
                    editFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.REMOVE
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.UPDATE
                    editFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.UPDATE
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.UP
                    editFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.UP
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.DOWN
                    editFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.DOWN
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.ARRANGE
                    editFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.ARRANGE
            End Select
            Return editFlag

        End Function

    End Class
End Namespace
