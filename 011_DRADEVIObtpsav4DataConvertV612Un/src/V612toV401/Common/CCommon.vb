' Maps edit flags from the V612 enum to the V401 enum of the same name, member by member.
Imports DRADEVIO.bt.psa.v4.DataObjectV612
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine

Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine

Namespace V612toV401.Common
Public Class CCommon

    ''' <summary>
    ''' V612的EditFlag转换为V401的
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag) As Global.DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag

        ' Each of the seven named V612 flags maps to the V401 member with the same name. A value
        ' matching none of them falls out of the Select Case. The function then returns the
        ' default (zero) value of the V401 enum, since a VB function that ends without Return
        ' yields its type's default.
        Select Case objEditFlag
            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

    End Function


End Class
End Namespace
