' Maps a V74 edit-flag enumeration value onto the V41 member of the same name (Appended,
' Registered, Modified, Deleted, OnError) through a Select Case. In that Select Case the first
' matching Case wins.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV74
Namespace V74toV41.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag) As DataObjectV41.Device.Common.CEnumDefine.EEditFlag
            ' result starts at the enum's zero value. A source value that matches no Case is
            ' returned as that zero value.
            Dim result As DataObjectV41.Device.Common.CEnumDefine.EEditFlag

            Select objEditFlag
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                    result = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                    result = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                    result = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                    result = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                    result = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnError
                    result = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                    result = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select

            Return result
        End Function
    End Class
End Namespace
