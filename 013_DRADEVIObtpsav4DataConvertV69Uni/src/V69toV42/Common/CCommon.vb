Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine

Namespace V69toV42.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each member by name, so the two enums need not share numeric values. Any value
        ''' outside these seven cases reaches the end without a Return and yields the default zero
        ''' value of the older enum.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag) _
            As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Add
                    Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Add
                Case DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.None
                    Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.None
                Case DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.DeleteAll
                    Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.DeleteAll
                Case DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Edit
                    Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Edit
                Case DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Overwrite
                    Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Overwrite
                Case DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.KeepList
                    Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.KeepList
            End Select
        End Function
    End Class
End Namespace
