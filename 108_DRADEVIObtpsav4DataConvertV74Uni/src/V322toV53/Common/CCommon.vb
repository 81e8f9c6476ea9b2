' Shared helpers for the V322-to-V53 conversion: GetEditFlag maps each V322 edit-flag member to
' the V53 member of the same name, and ChengeBoolean turns V322 string flags into Booleans.
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Imports DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V322toV53.Common
Public Class CCommon

    ''' <summary>
    ''' ステータスに合わせたEditFlagを取得する
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag

        ' A value matching none of these cases leaves the Select without a Return, so the function
        ' yields the V53 enum's default zero value.
        Select Case objEditFlag
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

    End Function

    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        ' In Visual Basic a Nothing string also compares equal to an empty one, so both give
        ' False.
        If strParam = "" Then
            Return False
        End If

        ' CType accepts True or False in any letter case and numeric text (zero gives False, other
        ' numbers True); any other text throws InvalidCastException.
        Return CType(strParam, Boolean)

    End Function

End Class
End Namespace
