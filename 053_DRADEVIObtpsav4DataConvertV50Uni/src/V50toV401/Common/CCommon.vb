Namespace V50toV401.Common
    Public Class CCommon

#Region "GetEditFlag"
        ''' <summary>
        ''' 編集フラグをV401用に変換する
        ''' </summary>
        ''' <param name="objEditFlag">変換元編集フラグ</param>
        ''' <returns>変換後編集フラグ</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV50.Device.Common.CEnumDefine.EEditFlag) As DataObjectV401.Device.Common.CEnumDefine.EEditFlag
            ' Each V50 flag maps to the V401 member of the same name. A V50 value with no Case
            ' here leaves nReturn at the V401 enum's zero value, so a new V50 member needs its own
            ' Case.
            Dim nReturn As DataObjectV401.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Add
                    nReturn = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.[Nothing]
                    nReturn = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.[Nothing]
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Update
                    nReturn = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Update
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Delete
                    nReturn = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.User_Init
                    nReturn = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.User_Init
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Admin_Init
                    nReturn = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Admin_Init
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Machine_Init
                    nReturn = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Machine_Init
            End Select
            Return nReturn
        End Function
#End Region
    End Class
End Namespace
