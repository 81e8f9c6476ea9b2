' Shared helpers for the v3-to-v4 conversion: one maps a v3 edit flag to its v4 counterpart, the
' other reads a v3 text setting as a Boolean.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common

Namespace V30toV34.Common
    Public Class CCommon

        ''' <summary>
        ''' Each v3 flag maps to the v4 member of the same name; an unmatched value reaches End
        ''' Function with no Return and so yields the enum's default zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return CEnumDefine.EEditFlag.Modified
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return CEnumDefine.EEditFlag.Appended
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return CEnumDefine.EEditFlag.Deleted
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return CEnumDefine.EEditFlag.Registered
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return CEnumDefine.EEditFlag.NotRegistered
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return CEnumDefine.EEditFlag.OnError
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' Nothing also takes this branch, since VB's = treats it as equal to ""; otherwise
            ' CType gives True for "True" or "1", False for "0", and throws InvalidCastException
            ' for text such as "abc".
            If strParam = "" Then
                Return False
            Else
                Return CType(strParam, Boolean)
            End If
        End Function

    End Class
End Namespace
