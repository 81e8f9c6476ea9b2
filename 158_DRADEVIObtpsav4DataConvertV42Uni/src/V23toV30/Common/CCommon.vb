' Maps the edit-flag enum to v3.0 by delegation and turns option strings into Boolean values.
Namespace V23toV30.Common
Public Class CCommon

    ''' <summary>
    ''' Delegates the enum mapping, so how unknown values are handled depends on the v3.0 converter.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag

        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Common.CCommon.GetEditFlag(objEditFlag)
    End Function

#Region "メンバーデータ変換（共通関数）"
    ''' <summary>
    ''' Parses a setting string into a Boolean, treating an empty value as False.
    ''' </summary>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        Dim isReturn As Boolean

        ' In VB a Nothing string compares equal to "", so Nothing also yields False.
        If strParam = "" Then
            isReturn = False
        Else
            ' CBool accepts "True"/"False" in any case and numeric text, so "0" gives False and
            ' "1" gives True. Any other text throws InvalidCastException.
            isReturn = CBool(strParam)
        End If

        Return isReturn
    End Function

#End Region

End Class
End Namespace
