Option Strict On

Namespace V66toV72.Common
    Public Class CCommon

        ''' <summary>
        ''' Members are matched by name, not by numeric value, so the two enums may number their
        ''' members differently. A v66 value with no Case returns the zero value of the v72 enum.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV66.Device.Common.CEnumDefine.EEditFlag) As DataObjectV72.Device.Common.CEnumDefine.EEditFlag

            Dim enumEditFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.bAdd
                    enumEditFlag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.bAdd
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.bDelete
                    enumEditFlag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.bDelete
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.bEdit
                    enumEditFlag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.bEdit
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.bMove
                    enumEditFlag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.bMove
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.NoChange
                    enumEditFlag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NoChange
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.bLabel
                    enumEditFlag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.bLabel
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.bChangeContent
                    enumEditFlag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.bChangeContent
            End Select

            Return enumEditFlag
        End Function

    End Class

End Namespace
