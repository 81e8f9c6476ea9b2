' Supplies shared V23-to-V30 helpers: edit flag mapping is delegated to the v3 converter, while
' string-to-Boolean conversion is done locally.
Imports DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V23toV30.Common

    ''' <summary>
    ''' Convert Common
    ''' </summary>
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Common.CCommon.GetEditFlag(objEditFlag)
        End Function

        ''' <summary>
        ''' An empty string, or Nothing because VB compares it equal to "", gives False. "True" or
        ''' "1" gives True, and text such as "abc" makes CBool throw InvalidCastException.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Dim _var As Boolean

            If strParam = "" Then
                Return False
            End If

            _var = CBool(strParam)
            Return _var

        End Function

    End Class

End Namespace
