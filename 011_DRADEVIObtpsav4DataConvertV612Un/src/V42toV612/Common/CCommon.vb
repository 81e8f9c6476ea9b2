' Maps the V42 edit flag enumeration to the V612 one, matching members by name rather than by
' numeric value.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine

Namespace V42toV612.Common
Public Class CCommon

    ''' <summary>
    ''' 編集モードを42のオブジェクトから612のオブジェクトに変換処理を行います
    ''' </summary>
    ''' <param name="objEditFlag">DataObjectV42.Device.Common.CEnumDefine.EEditFlag</param>
    ''' <returns>DataObjectV612.Device.Common.CEnumDefine.EEditFlag</returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag) As DataObjectV612.Device.Common.CEnumDefine.EEditFlag

        ' Each of the seven handled V42 members returns its same-named V612 member, so the
        ' underlying numbers of the two enums may differ without breaking the mapping. A value
        ' that is not listed falls out of the Select without a Return. The function then yields
        ' the default value of the V612 enum type, which is zero.
        Select Case objEditFlag
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

    End Function


End Class
End Namespace
