' Translates edit-state enum values from the V71 data model to the V74 one.
Namespace V71toV74.Common
Public Class CCommon

#Region "EditFlag取得処理"
    ''' <summary>
    ''' EditFlagChange
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV71.Device.Common.CEnumDefine.EEditFlag) As DataObjectV74.Device.Common.CEnumDefine.EEditFlag

        ' Appended, Deleted, Modified, Registered and NotRegistered each map to the V74 member of
        ' the same name, so the result does not depend on the two enums sharing numeric values. A
        ' value that matches no Case reaches End Function without a Return and yields the V74
        ' enum's default value.
        Select Case objEditFlag
            Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
        End Select

    End Function
#End Region

End Class
End Namespace
