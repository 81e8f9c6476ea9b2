' Shared helpers for the V34-to-V66 conversion: one translates an edit-flag enum value between the
' two models, and one turns the string-typed V34 switches into Booleans.
Imports DRADEVIO.bt.psa.v4

Namespace V34toV66.Common
    Public Class CCommon
        ''' <summary>
        ''' Convert EditFlag Func
        ''' </summary>
        Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As DataObjectV66.Device.Common.CEnumDefine.EEditFlag
            ' Each of the seven V34 flags maps to the V66 member of the same name. Any other value
            ' falls out of the Select, and the function returns the enum's default zero value.
            Select Case objEditFlag
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function
        ''' <summary>
        ''' Change Boolean Func
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' Under VB string comparison Nothing also equals "", so both empty and missing strings
            ' give False without reaching CBool.
            If strParam = "" Then
                Return False
            End If
            ' CBool accepts "True" or "False" in any case, or a numeric string where 0 is False
            ' and any other number is True; other text throws InvalidCastException.
            Return CBool(strParam)
        End Function

    End Class
End Namespace
