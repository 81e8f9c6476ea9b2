' Shared helpers used by the V31toV345 converters. One translates a version 3.1 edit-state enum
' value into its version 3.45 counterpart. The other turns the string flags of version 3.1 objects
' into Boolean values.
Namespace V31toV345.Common
    
    ''' <summary>
    ''' Object A⇔B 相互変換処理 Adapter CLass
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CCommon

        ''' <summary>
        ''' Maps each edit state by member name, not by number, so the two enums may number their
        ''' members differently. A value not listed falls past End Select, and the function then
        ''' returns the default (zero) value of the version 3.45 enum.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag) As DataObjectV345.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag

                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate







            End Select

        End Function

        ''' <summary>
        ''' A Nothing or empty string yields False, because VB's = treats Nothing as equal to "".
        ''' Any other text goes to CBool: "True" and "False" in any case convert, and so do numeric
        ''' strings ("0" is False, "1" is True). Other text raises InvalidCastException.
        ''' </summary>
        Public Shared Function ChengeBoolean(strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function
    End Class

End Namespace
