' Maps edit-state values between the V401 and V421 enum types, which Option Strict On will not
' convert implicitly; the address converters use it for each entry's EditFlag.
Option Explicit On
Option Infer Off
Option Strict On

Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine


Namespace V401toV421.Common
Public Class CCommon
#Region "Method Area"

    Public Shared Function GetEditFlag(objEditFlag As DataObjectV401.Device.Common.CEnumDefine.EEditFlag) As DataObjectV421.Device.Common.CEnumDefine.EEditFlag
        ' Each of the seven listed states maps to the V421 member of the same name, so the mapping
        ' goes by name rather than by underlying number; for example, V401 Deleted returns V421
        ' Deleted.
        Select Case objEditFlag
            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function

#End Region

End Class
End Namespace
