Namespace V23toV30.Common

    ''' <summary>
    ''' Class containing common functions
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' Convert to enumeration value EEditFlag
        ''' </summary>
        ''' <param name="objEditFlag">Enumeration value of EditFlag</param>
        ''' <returns>EditFlag enumeration value corresponding</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
            ' The v2.3-to-v3.0 flag mapping is left entirely to the v3.0 library.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Common.CCommon.GetEditFlag(objEditFlag)
        End Function

        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' VB's string = treats Nothing as "", so a null string also gives False.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts "True" or "False" in any case, or a number (non-zero is True). Any
                ' other text throws InvalidCastException.
                Return CBool(strParam)
            End If
        End Function
    End Class
End Namespace
