Option Strict On
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device

Namespace V53toV322.Common
    ''' <summary>
    ''' Maps edit flags between the two formats, name for name.
    ''' </summary>
    Public Class CCommon
        ''' <remarks>not change 'No change' to 'Change'</remarks>
        Public Overloads Shared Function GetEditFlag(objEditFlag As CEnumDefine.EEditFlag) As DataObjectV322.Device.Common.CEnumDefine.EEditFlag
            Dim objEditFlagV322 As DataObjectV322.Device.Common.CEnumDefine.EEditFlag
            ' A value with no matching Case is never assigned, so the method returns the zero
            ' value of the V322 enum.
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.Add
                    objEditFlagV322 = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Add
                Case CEnumDefine.EEditFlag.NoChange
                    objEditFlagV322 = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NoChange
                Case CEnumDefine.EEditFlag.Update
                    objEditFlagV322 = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Update
                Case CEnumDefine.EEditFlag.Delete
                    objEditFlagV322 = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Delete
                Case CEnumDefine.EEditFlag.InValid
                    objEditFlagV322 = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.InValid
                Case CEnumDefine.EEditFlag.Equal
                    objEditFlagV322 = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Equal
                Case CEnumDefine.EEditFlag.Imported
                    objEditFlagV322 = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Imported
            End Select
            Return objEditFlagV322
        End Function

    End Class

End Namespace
