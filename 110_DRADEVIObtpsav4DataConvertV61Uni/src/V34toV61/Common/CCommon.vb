' Shared helpers for the V34-to-V61 converters: one maps the edit-flag enumeration between the two
' object models, and the other turns V34 string flags into Booleans.
Namespace V34toV61.Common
    ''' <summary>
    ''' バックアップ　MfpData情報変換処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon
        ''' <summary>
        ''' Maps each V34 flag to the V61 member of the same name; for example, V34 Deleted becomes
        ''' V61 Deleted.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As DataObjectV61.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Deleted
                ' A value outside the listed members returns nothing explicitly, so the caller
                ' receives the enumeration's default zero value.
                Case Else

            End Select
        End Function
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In Visual Basic both an empty string and Nothing compare equal to "", so a missing
            ' flag reads as False instead of reaching CBool.
            If strParam = "" Then
                Return False
            End If

            ' CBool accepts "True" or "False" in any case, or numeric text such as "0" or "1"; any
            ' other text throws InvalidCastException.
            Return CBool(strParam)
        End Function
    End Class
End Namespace
