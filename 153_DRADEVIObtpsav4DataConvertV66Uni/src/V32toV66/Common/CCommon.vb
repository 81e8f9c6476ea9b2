' Shared helpers for the V32-to-V66 converters: one maps the edit-state enumeration member by
' member, and the other turns V32 text flags into Boolean values.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common
Imports V66 = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Namespace V32toV66.Common
    Public Class CCommon
        ''' <summary>
        ''' Convert to EditFlag V66
        ''' </summary>
        ''' <param name="objEditFlag">EditFlag</param>
        Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As V66.CEnumDefine.EEditFlag
            ' Each listed V32 member maps to the V66 member of the same name.
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return V66.CEnumDefine.EEditFlag.Modified
                Case CEnumDefine.EEditFlag.Appended
                    Return V66.CEnumDefine.EEditFlag.Appended
                Case CEnumDefine.EEditFlag.Deleted
                    Return V66.CEnumDefine.EEditFlag.Deleted
                Case CEnumDefine.EEditFlag.Registered
                    Return V66.CEnumDefine.EEditFlag.Registered
                Case CEnumDefine.EEditFlag.NotRegistered
                    Return V66.CEnumDefine.EEditFlag.NotRegistered
                Case CEnumDefine.EEditFlag.OnError
                    Return V66.CEnumDefine.EEditFlag.OnError
                Case CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return V66.CEnumDefine.EEditFlag.OnErrorDuplicate
                Case Else
            End Select
        End Function
        Public Overloads Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' Empty text gives False, and so does Nothing, because VB compares Nothing equal to
            ' the empty string. Other text goes to CBool, which accepts True or False words or
            ' numbers (nonzero is True) and throws InvalidCastException for anything else.
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function
    End Class
End Namespace
