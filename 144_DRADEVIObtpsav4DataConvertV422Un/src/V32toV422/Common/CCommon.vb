' Shared helpers for the V32-to-V422 converters: one maps edit flags between the two versions'
' enums, the other turns V32 string flags into Booleans.
Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common

Namespace V32toV422.Common
Public Class CCommon

    ''' <summary>
    ''' Maps each V32 edit flag to the V422 member of the same name. A value outside these cases
    ''' leaves the Select, and the function returns the enum's default zero value.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As V4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                Return CEnumDefine.EEditFlag.Modified
            Case V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                Return CEnumDefine.EEditFlag.Appended
            Case V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return CEnumDefine.EEditFlag.Deleted
            Case V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                Return CEnumDefine.EEditFlag.Registered
            Case V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return CEnumDefine.EEditFlag.NotRegistered
            Case V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnError
                Return CEnumDefine.EEditFlag.OnError
            Case V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function

    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' An empty string gives False, and so does Nothing, because VB compares Nothing equal to
        ' "". Other text goes to CBool: "True" or "False" in any case and numeric strings convert
        ' ("0" gives False, "5" gives True), and any other text raises InvalidCastException.
        If strParam = "" Then
            Return False
        Else
            Return CBool(strParam)
        End If
    End Function

End Class
End Namespace
