' Translates edit-state flags from the V345 enumeration to the members of the V66 enumeration that
' have the same names.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine

Namespace V345toV66.Common

    Public Class CCommon
        ''' <summary>
        ''' Maps the seven named states one to one by name, not by numeric value. A value outside
        ''' these seven falls out of the Select without a Return, so the function yields the default
        ''' of the V66 enum, that is, its zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case EEditFlag.Modified
                    Return v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                Case EEditFlag.Appended
                    Return v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
                Case EEditFlag.Deleted
                    Return v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case EEditFlag.Registered
                    Return v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
                Case EEditFlag.NotRegistered
                    Return v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case EEditFlag.OnError
                    Return v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnError
                Case EEditFlag.OnErrorDuplicate
                    Return v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function
    End Class
End Namespace
