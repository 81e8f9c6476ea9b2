Namespace V71toV74.Common
Public Class CCommon

#Region "EditFlag取得処理"
    ''' <summary>
    ''' EditFlagChange
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV71.Device.Common.CEnumDefine.EEditFlag) As DataObjectV74.Device.Common.CEnumDefine.EEditFlag

        ' Members map one-to-one by name. Any value not listed falls through to End Function,
        ' which returns the zero value of the V74 EEditFlag, so a flag added to V71 needs its own
        ' Case here.
        Select Case objEditFlag
            Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Add
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Add
            Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Delete
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Delete
            Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Edit
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Edit
            Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.None
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.None
            Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotUse
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotUse
            Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.SerialCheck
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.SerialCheck
            Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.EditPartially
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.EditPartially
        End Select

    End Function
#End Region

End Class
End Namespace
