Namespace V30toV53.Common
    ''' <summary>
    ''' Shared helpers used by the V30 to V53 converters.
    ''' </summary>
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            ' Flags map one to one by name. A value not listed falls out of the Select, and the
            ' function then returns the enum's zero value.
            Select Case objEditFlag
                'View
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.View
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.View
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.None
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.None
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Edit
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Edit
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Add
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Add
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.[New]
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.[New]
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Copy_Edit
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Copy_Edit
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Copy_Add
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Copy_Add
            End Select
        End Function

        ''' <summary>
        ''' Boolean文字列を論理値に変換する
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' The VB = operator treats Nothing as equal to "", so a null string also yields False
            ' here.
            If (strParam = "") Then
                Return False
            End If

            ' CBool accepts "True"/"False" in any case and numeric text, where nonzero means True.
            ' Any other text throws InvalidCastException.
            Return CBool(strParam)

        End Function

    End Class
End Namespace
