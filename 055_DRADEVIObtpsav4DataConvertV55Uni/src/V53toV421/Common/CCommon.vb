Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common

Namespace V53toV421.Common
    ''' <summary>
    ''' Maps enum values between the V53 and V421 definitions by name, so the conversion does not
    ''' rely on the two enums sharing numeric values.
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' Convert Edit Flag
        ''' </summary>
        ''' <param name="objEditFlag">Object convert from</param>
        ''' <returns>EEditFlag</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag) _
            As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag

            ' Each of the seven listed flags maps to its same-named V421 member. Any other value
            ' falls out of the Select, and the function then returns the default of the V421 enum,
            ' which is the value 0.
            Select Case objEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Directly
                    Return DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Directly
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Inherited
                    Return DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Inherited
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Unchanged
                    Return DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Unchanged
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotSupported
                    Return DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.NotSupported
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotReceived
                    Return DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.NotReceived
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotConfirmed
                    Return DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.NotConfirmed
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.ImportError
                    Return DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.ImportError
            End Select

        End Function

    End Class
End Namespace
