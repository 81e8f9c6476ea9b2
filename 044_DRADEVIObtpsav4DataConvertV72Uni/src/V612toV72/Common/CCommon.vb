' Maps edit-state flags from the V612 enum to the V72 enum member of the same name, one case per
' known value.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common


Namespace V612toV72.Common
Public Class CCommon

#Region "EditFlagの取得"

    ''' <summary>
    ''' Each of the seven listed V612 values returns its same-named V72 member directly. Any other
    ''' value falls through to edtFlag, which is never assigned, so the V72 enum's default value is
    ''' returned.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV612.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
        Dim edtFlag As CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                Return CEnumDefine.EEditFlag.Modified
            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
                Return CEnumDefine.EEditFlag.Appended
            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return CEnumDefine.EEditFlag.Deleted
            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered
                Return CEnumDefine.EEditFlag.Registered
            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnError
                Return CEnumDefine.EEditFlag.OnError
            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
        Return edtFlag
    End Function

#End Region

End Class
End Namespace
