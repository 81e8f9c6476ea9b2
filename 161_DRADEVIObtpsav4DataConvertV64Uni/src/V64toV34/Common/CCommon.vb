Namespace V64toV34.Common
''' <summary>
''' Shared helpers for the V64 to V34 conversion.
''' </summary>
Public Class CCommon

#Region "EditFlagを取得"
    ''' <summary>
    ''' Maps each V64 EditFlag to the V34 member with the same name, one to one.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As Global.DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag) As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag
        Dim result As New Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case Global.DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Create
                Return Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Create
            Case Global.DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.None
                Return Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.None
            Case Global.DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Delete
                Return Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Delete
            Case Global.DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.CreateSoap
                Return Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.CreateSoap
            Case Global.DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.DeleteSoap
                Return Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.DeleteSoap
            Case Global.DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.NoneAndLdap
                Return Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NoneAndLdap
            Case Global.DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.DeleteAndLdap
                Return Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.DeleteAndLdap


        End Select

        ' Any value not listed above falls through to here and returns the zero value of the V34
        ' enum. If members are added to the V64 enum, add a Case for each, or they will silently
        ' take that default.
        Return result
    End Function
#End Region

End Class
End Namespace
