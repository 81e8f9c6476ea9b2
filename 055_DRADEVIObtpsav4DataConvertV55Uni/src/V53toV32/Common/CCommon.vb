' Translates the V53 edit flag enumeration to the V32 one by returning the same-named member, so
' an item's edit state can travel between the two data models.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine 
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine 
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common 
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common

Namespace V53toV32.Common
Public Class CCommon

    ''' <summary>
    ''' Seven members are mapped one to one; for example, V53 Deleted returns V32 Deleted. Any other
    ''' value matches no Case, so control leaves the Select. The function then returns the default
    ''' value of the V32 enum, its zero value, without raising an error.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag) _
                            As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Return bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
            Case bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Return bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
            Case bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Return bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
            Case bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Return bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnError
            Case bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function
End Class
End Namespace
