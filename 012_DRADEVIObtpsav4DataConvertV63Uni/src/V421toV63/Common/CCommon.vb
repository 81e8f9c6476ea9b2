' Translates edit-state flags from the V421 enumeration to the same-named members of the V63
' enumeration, so converted collections keep each item's modified, appended, deleted, registered
' or error state.
Imports DRADEVIO.bt.psa.v4.DataObjectV421

Namespace V421toV63.Common
''' <summary>
''' 共通変換クラス
''' </summary>
''' <remarks></remarks>
Public Class CCommon

    ''' <summary>
    ''' Each of the seven listed flags maps by name. Any other value falls through Case Else without
    ''' a Return, so the function yields the enum's default, the value 0.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV421.Device.Common.CEnumDefine.EEditFlag) As DataObjectV63.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            Case Else
        End Select
    End Function
End Class

End Namespace
