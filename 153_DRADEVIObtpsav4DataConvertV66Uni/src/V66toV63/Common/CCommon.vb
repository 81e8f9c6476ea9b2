' Provides shared helpers that translate V66 enum and string values into the V63 equivalents used
' by the other converters.
Option Strict On
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV63
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common

Namespace V66toV63.Common

    Public Class CCommon

        ''' <summary>
        ''' Maps each V66 edit flag to the V63 member of the same name. A value not listed falls
        ''' past the Select, and the function then returns the default value of the V63 enum.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified
                Case CEnumDefine.EEditFlag.Appended
                    Return bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended
                Case CEnumDefine.EEditFlag.Deleted
                    Return bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case CEnumDefine.EEditFlag.Registered
                    Return bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered
                Case CEnumDefine.EEditFlag.NotRegistered
                    Return bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case CEnumDefine.EEditFlag.OnError
                    Return bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnError
                Case CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function


        ''' <summary>
        ''' Only an exact, ordinal match on 'Off' is kept as 'Off'. Any other value, including
        ''' Nothing, is decided by the application option alone. For example, 'BlackOnly' returns
        ''' 'All' when BulkFunctionConvertTrueIsColor is True, and 'All' returns 'BlackOnly' when it
        ''' is False.
        ''' </summary>
        Public Shared Function ConvertFunctionLimitV66toV63forPrint(ByVal source As String, oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
            'v66⇒v63のプリント時一括変換
            If "Off".Equals(source) Then
                Return "Off"
            End If

            If oAppOption.BulkFunctionConvertTrueIsColor Then
                Return "All"
            End If

            Return "BlackOnly"


        End Function

    End Class

End Namespace
