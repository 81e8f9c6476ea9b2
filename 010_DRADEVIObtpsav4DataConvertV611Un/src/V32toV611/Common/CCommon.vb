' Shared helpers that the converters call to translate the older edit-flag enumeration into the
' newer one and to turn stored string flags into Booleans.
Namespace V32toV611.Common
Public Class CCommon

    ''' <summary>
    ''' EditFlagの設定
    ''' </summary>
    ''' <param name="objEditFlag">EditFlag</param>
    ''' <returns>EditFlagString</returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag
        ' Maps each of the seven older flags to the newer flag of the same name. Any other value
        ' matches no Case, and because a Function that ends without Return yields its type's
        ' default, the newer enum's default value is returned.
        Select Case objEditFlag
            Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                Return v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
            Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                Return v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended
            Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                Return v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
            Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnError
                Return v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnError
            Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

    End Function

    ''' <summary>
    ''' ""をFalseに変換
    ''' </summary>
    ''' <param name="strParam">文字列</param>
    ''' <returns>boolean</returns>
    ''' <remarks></remarks>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' In Visual Basic, comparing a Nothing string with "" by = gives True, so Nothing also
        ' returns False here.
        If "" = strParam Then
            Return False
        End If
        ' CType accepts "True" or "False" in any letter case, and numeric text where nonzero means
        ' True (e.g. "1" gives True, "0" gives False); other text such as "yes" throws
        ' InvalidCastException.
        Return CType(strParam, Boolean)
    End Function

End Class
End Namespace
