' Common V23-to-V30 helpers: edit flag mapping is delegated to DataConvertV30, while the
' string-to-Boolean helper is done here.
Imports KMDataObject = DRADEVIO.bt.psa.v3.DataObjectV30
Imports KMDataEnum = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine
Imports KMDataConvert = DRADEVIO.bt.psa.v3.DataConvertV30

Namespace V23toV30.Common

    ''' <summary>
    ''' Class process common 
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As KMDataEnum.EEditFlag

            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Common.CCommon.GetEditFlag(objEditFlag)

        End Function

        ''' <summary>
        ''' In VB both Nothing and an empty string compare equal to "", so either gives False. Other
        ''' text is converted implicitly, so "True" gives True and "0" gives False. Text that cannot
        ''' be parsed raises InvalidCastException.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return strParam
            End If
        End Function


    End Class

End Namespace
