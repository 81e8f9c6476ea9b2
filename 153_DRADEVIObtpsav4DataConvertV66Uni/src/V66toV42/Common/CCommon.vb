Option Strict Off
Option Explicit On
Namespace V66toV42.Common
''' <summary>
''' Shared helpers for values used by several converted areas.
''' </summary>
Public Class CCommon

#Region "EEditFlag"
    ''' <summary>
    ''' Get EEditFlag in V42
    ''' </summary>
    ''' <param name="objEditFlag">EEditFlag in V66</param>
    ''' <returns>CEnumDefine.EEditFlag in V42</returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag) As DataObjectV42.Device.Common.CEnumDefine.EEditFlag
        ' Maps each V66 edit flag to the V42 member of the same meaning; the V66 name Rigister
        ' becomes Register. A value not listed falls out of the Select, and the function then
        ' returns the default value of the V42 enum.
        Select Case objEditFlag
            Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Add
                Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Add

            Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Delete
                Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Delete

            Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.None
                Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.None

            Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Rigister
                Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Register

            Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Reset
                Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Reset

            Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Update
                Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Update

            Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.UpdateWithoutReset
                Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.UpdateWithoutReset

        End Select
    End Function
#End Region

End Class
End Namespace
