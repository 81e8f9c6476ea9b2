' Maps the V66 edit-state enumeration onto the V42 one member by member, matching by name so the
' numeric values of the two enums need not agree.
Option Strict Off
Option Explicit On
Namespace V66toV42.Common
Public Class CCommon

#Region "EEditFlag"
    ''' <summary>
    ''' Get EEditFlag in V42
    ''' </summary>
    ''' <param name="objEditFlag">EEditFlag in V66</param>
    ''' <returns>CEnumDefine.EEditFlag in V42</returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag) As DataObjectV42.Device.Common.CEnumDefine.EEditFlag
        ' Seven names are mapped one to one. Any other V66 value falls out of the Select without a
        ' Return, so the function yields the V42 enum's default zero value.
        Select Case objEditFlag
            Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function
#End Region

End Class
End Namespace
