Imports DRADEVIO.bt.psa
Imports DataObjectV23_Device = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DataObjectV70_Device = DRADEVIO.bt.psa.v4.DataObjectV70.Device

Namespace V23toV70.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps by member name, so the two enums need not share numeric values. A value matching no
        ''' case returns the V70 enum's zero value, as rtnFlag starts at 0.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV23_Device.Common.CEnumDefine.EEditFlag) As DataObjectV70_Device.Common.CEnumDefine.EEditFlag
            Dim rtnFlag As DataObjectV70_Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV23_Device.Common.CEnumDefine.EEditFlag.UPDATE
                    rtnFlag = DataObjectV70_Device.Common.CEnumDefine.EEditFlag.UPDATE
                Case DataObjectV23_Device.Common.CEnumDefine.EEditFlag.NONE
                    rtnFlag = DataObjectV70_Device.Common.CEnumDefine.EEditFlag.NONE
                Case DataObjectV23_Device.Common.CEnumDefine.EEditFlag.CREATE
                    rtnFlag = DataObjectV70_Device.Common.CEnumDefine.EEditFlag.CREATE
                Case DataObjectV23_Device.Common.CEnumDefine.EEditFlag.DELETE
                    rtnFlag = DataObjectV70_Device.Common.CEnumDefine.EEditFlag.DELETE
                Case DataObjectV23_Device.Common.CEnumDefine.EEditFlag.DELETE_ALL
                    rtnFlag = DataObjectV70_Device.Common.CEnumDefine.EEditFlag.DELETE_ALL
                Case DataObjectV23_Device.Common.CEnumDefine.EEditFlag.IMPORT
                    rtnFlag = DataObjectV70_Device.Common.CEnumDefine.EEditFlag.IMPORT
                Case DataObjectV23_Device.Common.CEnumDefine.EEditFlag.EXPORT
                    rtnFlag = DataObjectV70_Device.Common.CEnumDefine.EEditFlag.EXPORT
            End Select
            Return rtnFlag
        End Function
        ''' <summary>
        ''' Nothing and "" both give False, since VB string = treats Nothing as empty. Other text
        ''' goes to CBool: "True"/"False" in any case, or a number where zero means False; anything
        ''' else throws InvalidCastException.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return CBool(False)
            Else
                Return CBool(strParam)
            End If
        End Function
    End Class
End Namespace
