Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Namespace V50toV41.Common
Public Class CCommon

#Region "GetEditFlag"
    ''' <summary>
    ''' Maps each V50 edit flag to the V41 member of the same name. A value outside these cases
    ''' leaves outEditFlag unassigned, so the V41 enum's zero value is returned.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV50.Device.Common.CEnumDefine.EEditFlag) As DataObjectV41.Device.Common.CEnumDefine.EEditFlag
        Dim outEditFlag As DataObjectV41.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case EEditFlag.All
                outEditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.All
            Case EEditFlag.None
                outEditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.None
            Case EEditFlag.Edit
                outEditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Edit
            Case EEditFlag.Delete
                outEditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Delete
            Case EEditFlag.EditDelete
                outEditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.EditDelete
            Case EEditFlag.Add
                outEditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Add
            Case EEditFlag.AddDelete
                outEditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.AddDelete
        End Select
        Return outEditFlag
    End Function
#End Region
End Class
End Namespace
