Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common

Namespace V422toV60.Common
Public Class CCommon

    ''' <summary>
    ''' Maps an edit flag to the V60 member of the same name. A value not listed falls out of the
    ''' Select and returns the V60 enum's default value, so each new V422 member needs its own case.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag) As DataObjectV60.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case CEnumDefine.EEditFlag.[New]
                Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.[New]
            Case CEnumDefine.EEditFlag.Original
                Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Original
            Case CEnumDefine.EEditFlag.MultiInsert
                Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.MultiInsert
            Case CEnumDefine.EEditFlag.Update
                Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Update
            Case CEnumDefine.EEditFlag.Delete
                Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Delete
            Case CEnumDefine.EEditFlag.UpdateOverWrite
                Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.UpdateOverWrite
            Case CEnumDefine.EEditFlag.MultiInsertOverWrite
                Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.MultiInsertOverWrite
        End Select
    End Function

End Class
End Namespace
