Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine
Imports Vb = DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine
Namespace V42toV41.Common
Public Class CCommon
#Region "EditFlag"
    ''' <summary>
    ''' Maps each V42 edit flag to the V41 member of the same name, one Case per member.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag) _
        As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag
        ' A value with no Case here falls out of the Select and returns Nothing, which is the
        ' enum's zero value. A new V42 flag therefore needs its own Case, or it is silently
        ' mapped.
        Select Case objEditFlag
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Add
                Return Vb.Device.Common.CEnumDefine.EEditFlag.Add
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.None
                Return Vb.Device.Common.CEnumDefine.EEditFlag.None
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modify
                Return Vb.Device.Common.CEnumDefine.EEditFlag.Modify
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Delete
                Return Vb.Device.Common.CEnumDefine.EEditFlag.Delete
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Read
                Return Vb.Device.Common.CEnumDefine.EEditFlag.Read
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Initialize
                Return Vb.Device.Common.CEnumDefine.EEditFlag.Initialize
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Edited
                Return Vb.Device.Common.CEnumDefine.EEditFlag.Edited
        End Select
    End Function
#End Region
End Class
End Namespace
