' Translates V64 edit flags into the same-named V34 edit flags, so converted records keep their
' edit state across versions.
Namespace V64toV34.Common
Public Class CCommon

#Region "EditFlagを取得"
    Public Shared Function GetEditFlag(ByVal objEditFlag As Global.DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag) As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag
        ' New on an enum gives its zero value, which is what the function returns for any V64 flag
        ' not listed below.
        Dim result As New Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag

        ' Each of the seven listed V64 members returns the V34 member of the same name; the match
        ' is by name, not by numeric value.
        Select Case objEditFlag
            Case Global.DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
                Return Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
            Case Global.DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended
                Return Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
            Case Global.DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case Global.DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered
                Return Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
            Case Global.DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case Global.DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.OnError
                Return Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
            Case Global.DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate


        End Select

        Return result
    End Function
#End Region

End Class
End Namespace
