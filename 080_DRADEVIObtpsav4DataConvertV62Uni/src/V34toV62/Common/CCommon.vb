' Translates V34 values into V62 form for the converters: an edit-flag enum is mapped member by
' member, and text flags become Booleans.
Namespace V34toV62.Common
Public Class CCommon

    Public Shared Function GetEditFlag(objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag

        ' Each listed V34 flag maps to the V62 member of the same name. Any other value falls
        ' through to Return Nothing, which for an enum yields its default zero value.
        Select Case objEditFlag
            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV62.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV62.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            Case Else
                ' Ignore
        End Select
        Return Nothing

    End Function
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        ' In VB, comparing Nothing with "" is True, so both null and empty text give False.
        If strParam = "" Then
            Return False
        End If

        ' The string is converted implicitly to Boolean: "True" or "False" in any letter case
        ' converts directly, numeric text gives True when nonzero, and other text throws
        ' InvalidCastException.
        Return strParam

    End Function
End Class
End Namespace
