' Translates edit-state enum values from the V42 data object model to the V422 one.
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine

Namespace V42toV422.Common
Public Class CCommon

#Region "Enum値コンバート"

    ''' <summary>
    ''' Each of the seven listed V42 members maps to the V422 member of the same name, so the
    ''' mapping does not rely on the numeric values matching; any other value leaves Flag at the
    ''' zero default that New gives an enum.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag) As DataObjectV422.Device.Common.CEnumDefine.EEditFlag
        Dim Flag As New DataObjectV422.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                Flag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                Flag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                Flag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                Flag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Flag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnError
                Flag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Flag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
        Return Flag
    End Function

#End Region

End Class
End Namespace
