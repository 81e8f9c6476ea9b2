Imports DRADEVIO.bt.psa.v4.DataObjectV51

Namespace V345tov51.Common
''' <summary>
''' Shared helpers used by the V345 to V51 converters.
''' </summary>
Public Class CCommon

    ''' <summary>
    ''' Maps each edit flag to the V51 member of the same name. A value not listed here falls
    ''' through the Select, and the function then returns the default (zero) value of the V51 enum.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV345.Device.Common.CEnumDefine.EEditFlag) As DataObjectV51.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Delete
                Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Delete
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.None
                Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.None
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.New_
                Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.New_
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Update
                Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Update
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.UpdateDelete
                Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.UpdateDelete
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NewDelete
                Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NewDelete
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NewUpdate
                Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NewUpdate
        End Select
    End Function


End Class
End Namespace
