' Maps edit flags from the V611 enum to the V612 enum member of the same name.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common

Namespace V611toV612.Common
    Public Class CCommon


        ''' <summary>
        ''' Each of the seven listed V611 flags returns the same-named V612 value. Any other value
        ''' falls through to End Function, so the function returns the enum's default, the value 0.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As DataObjectV612.Device.Common.CEnumDefine.EEditFlag
            ' Matching is by member name, not by numeric value, so the result is right even if the
            ' two enums number their members differently.
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                Case CEnumDefine.EEditFlag.Appended
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
                Case CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case CEnumDefine.EEditFlag.Registered
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered
                Case CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case CEnumDefine.EEditFlag.OnError
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnError
                Case CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

    End Class
End Namespace
