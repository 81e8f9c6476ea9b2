' Maps a V53 edit flag onto the V322 edit flag member of the same name, so the V53-to-V322
' converters can set the EditFlag of each record they convert.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device

Namespace V53toV322.Common
    Public Class CCommon
        ''' <remarks>not change 'No change' to 'Change'</remarks>
        Public Overloads Shared Function GetEditFlag(objEditFlag As CEnumDefine.EEditFlag) As DataObjectV322.Device.Common.CEnumDefine.EEditFlag
            ' This variable is never assigned. Any V53 flag not matched below therefore returns
            ' the V322 enum's zero value, whatever member that is, while each listed flag returns
            ' at once from its own Case.
            Dim objEditFlagV322 As DataObjectV322.Device.Common.CEnumDefine.EEditFlag
            ' Flags are matched by member name, not by numeric value, so the two enums may order
            ' their members differently without breaking the mapping.
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                Case CEnumDefine.EEditFlag.Appended
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                Case CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case CEnumDefine.EEditFlag.Registered
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                Case CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case CEnumDefine.EEditFlag.OnError
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
                Case CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return objEditFlagV322
        End Function

    End Class

End Namespace
