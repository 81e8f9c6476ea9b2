Imports DRADEVIO.bt.psa.v4.DataObjectV64
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common

Imports _V345 = DRADEVIO.bt.psa.v4.DataObjectV345
Imports _V345_Device = DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports _V345_Common = DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common

Namespace V345toV64.Common
''' <summary>
''' Shared helpers for mapping V345 common enums to their V64 counterparts.
''' </summary>
Public Class CCommon

    ''' <summary>
    ''' Maps by name rather than by cast, so the two enums need not share numeric values. Any
    ''' unlisted value returns Nothing, which for this enum return type is its zero value, not an
    ''' error.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As _V345_Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case _V345_Common.CEnumDefine.EEditFlag.NotCheck
                Return CEnumDefine.EEditFlag.NotCheck
            Case _V345_Common.CEnumDefine.EEditFlag.Add
                Return CEnumDefine.EEditFlag.Add
            Case _V345_Common.CEnumDefine.EEditFlag.Edit
                Return CEnumDefine.EEditFlag.Edit
            Case _V345_Common.CEnumDefine.EEditFlag.Delete
                Return CEnumDefine.EEditFlag.Delete
            Case _V345_Common.CEnumDefine.EEditFlag.AddEdit
                Return CEnumDefine.EEditFlag.AddEdit
            Case _V345_Common.CEnumDefine.EEditFlag.AddDelete
                Return CEnumDefine.EEditFlag.AddDelete
            Case _V345_Common.CEnumDefine.EEditFlag.EditDelete
                Return CEnumDefine.EEditFlag.EditDelete
            Case Else
                Return Nothing
        End Select
    End Function

End Class
End Namespace
