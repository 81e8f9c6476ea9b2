' Maps edit-state flags from the V512s enum to the V55 enum by matching member names one to one.
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common

Namespace V512stoV55.Common
    Public Class CCommon

        ''' <summary>
        ''' Holds no state, so the result depends only on objEditFlag.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV512s.Device.Common.CEnumDefine.EEditFlag) As DataObjectV55.Device.Common.CEnumDefine.EEditFlag
            Dim _Ret As DataObjectV55.Device.Common.CEnumDefine.EEditFlag
            ' Each listed member maps to the V55 member of the same name. Any other value falls to
            ' Case Else, which returns _Ret; since _Ret is never assigned, that is the V55 enum's
            ' default value.
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                Case CEnumDefine.EEditFlag.Appended
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
                Case CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case CEnumDefine.EEditFlag.Registered
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                Case CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case CEnumDefine.EEditFlag.OnError
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnError
                Case CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Case Else
                    Return _Ret
            End Select
        End Function

    End Class
End Namespace
