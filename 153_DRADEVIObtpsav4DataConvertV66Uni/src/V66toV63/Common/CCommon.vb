Option Strict On
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV63
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common

Namespace V66toV63.Common

    Public Class CCommon

        ''' <summary>
        ''' Maps by member name, not by numeric value. A value with no case here falls through and
        ''' returns the V63 enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.Created
                    Return bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Created
                Case CEnumDefine.EEditFlag.None
                    Return bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.None
                Case CEnumDefine.EEditFlag.Restrict
                    Return bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Restrict
                Case CEnumDefine.EEditFlag.RestrictView
                    Return bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.RestrictView
                Case CEnumDefine.EEditFlag.Updated
                    Return bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Updated
                Case CEnumDefine.EEditFlag.UserLock
                    Return bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.UserLock
                Case CEnumDefine.EEditFlag.View
                    Return bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.View
            End Select
        End Function


        ''' <summary>
        ''' Only an exact "Off" is kept. Any other value, including Nothing, becomes "All" or
        ''' "BlackOnly" depending on the option.
        ''' </summary>
        Public Shared Function ConvertFunctionLimitV66toV63forPrint(ByVal source As String, oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
            'v66⇒v63のプリント時一括変換
            If "Off".Equals(source) Then
                Return "Off"
            End If

            ' The option is read only when source is not "Off", so it may be unset when every
            ' source is "Off".
            If oAppOption.BulkFunctionConvertTrueIsColor Then
                Return "All"
            End If

            Return "BlackOnly"


        End Function

    End Class

End Namespace
