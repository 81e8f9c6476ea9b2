' Maps each V5211 edit flag onto the V42 edit flag of the same name, for use when converting
' edited records between the two formats.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common

Namespace v5211toV42.Common
''' -----------------------------------------------------------------------------
''' <summary>
''' 1.設定値 内容一覧として汎用的に必要となる項目を定義する(v4)
''' </summary>
''' <remarks>
''' </remarks>
''' -----------------------------------------------------------------------------
Public Class CCommon

    '-------------------------------------------------------------------------
    ' メソッド
    '-------------------------------------------------------------------------
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV5211.Device.Common.CEnumDefine.EEditFlag) _
    As DataObjectV42.Device.Common.CEnumDefine.EEditFlag
        ' Each of the seven listed members returns its same-named V42 member. A value not listed
        ' leaves the Select without a Return, and the function then returns the default of the V42
        ' enum type, the member with underlying value 0.
        Select Case objEditFlag
            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate

        End Select

    End Function
End Class
End Namespace
