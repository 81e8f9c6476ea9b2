' Translates an edit flag from the V512s enumeration into the V72 enumeration of the same name.
' Each listed member is mapped one to one by name, so the numeric values of the two enumerations
' do not need to match.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common

Namespace V512stoV72.Common
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
            Dim editFlag As CEnumDefine.EEditFlag
            ' A source value matched by no Case falls through to the uninitialized local. The
            ' function then returns the V72 enumeration's default value instead of raising an
            ' error.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return editFlag
        End Function
    End Class
End Namespace
