' Translates an edit-state flag from the V53 enum to the V322 enum of the same name.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device

Namespace V53toV322.Common
    Public Class CCommon
        ''' <remarks>not change 'No change' to 'Change'</remarks>
        Public Overloads Shared Function GetEditFlag(objEditFlag As CEnumDefine.EEditFlag) As DataObjectV322.Device.Common.CEnumDefine.EEditFlag
            Dim objEditFlagV322 As DataObjectV322.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.Appended
                    objEditFlagV322 = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                Case CEnumDefine.EEditFlag.Registered
                    objEditFlagV322 = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                Case CEnumDefine.EEditFlag.Modified
                    objEditFlagV322 = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                Case CEnumDefine.EEditFlag.Deleted
                    objEditFlagV322 = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case CEnumDefine.EEditFlag.Registered
                    objEditFlagV322 = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                Case CEnumDefine.EEditFlag.Registered
                    objEditFlagV322 = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                Case CEnumDefine.EEditFlag.Registered
                    objEditFlagV322 = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select
            ' The returned value is whatever the first matching case assigned; Select Case stops
            ' at that first match.
            Return objEditFlagV322
        End Function

    End Class

End Namespace
