Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV511s
Imports DRADEVIO.bt.psa.v4.DataObjectV512s
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common


Namespace V53tov511s.Common
''' <summary>
''' Holds helpers shared by the V53 to V511s converters.
''' </summary>
Public Class CCommon

#Region "Shared Function"
    ''' <summary>
    ''' Maps each V53 edit flag to the V511s member of the same name.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As DataObjectV511s.Device.Common.CEnumDefine.EEditFlag
        Dim ret As DataObjectV511s.Device.Common.CEnumDefine.EEditFlag

        ' A value not listed below matches no Case. It returns the V511s enum's zero value.
        Select Case objEditFlag
            Case CEnumDefine.EEditFlag.None
                ret = DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.None
            Case CEnumDefine.EEditFlag.Add
                ret = DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Add
            Case CEnumDefine.EEditFlag.Delete
                ret = DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Delete
            Case CEnumDefine.EEditFlag.DirectSet
                ret = DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.DirectSet
            Case CEnumDefine.EEditFlag.Update
                ret = DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Update
            Case CEnumDefine.EEditFlag.Invalid
                ret = DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Invalid
            Case CEnumDefine.EEditFlag.GetFalied
                ret = DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.GetFalied
        End Select

        Return ret
    End Function
#End Region

End Class
End Namespace
