' Holds shared helpers for turning V72 values into V54 ones. One maps edit-state flags one to one.
' The other reduces a V72 print-limit string to one of three V54 values, using an application
' option.
Option Strict On
Option Explicit On

Namespace V72toV54.Common
Public Class CCommon
    ''' <summary> Convert Edit Flag to V54.</summary>
    Public Shared Function GetEditFlag( _
        ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag) _
        As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag

        ' Each of the seven V72 flags maps to the V54 member of the same name. Any other value
        ' leaves the Select without a Return, so the function gives the enum's default value.
        Select Case objEditFlag
            Case DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function


    '***************************************************************
    '*    PrintCount.LimitColor設定値をV72→V54用に変換するための処理
    '***************************************************************
    Public Shared Function ConvertFunctionLimitV72toV54forPrint( _
                                                        ByVal source As String, _
                                                        ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                                        ) As String

        ' The comparison is exact and case-sensitive. A Nothing source is simply not equal, so it
        ' falls through to the option check.
        If "Off".Equals(source) Then
            '印刷可能回数が0の場合は、“Off”で返却する
            Return "Off"
        End If

        ' Any value other than "Off" loses its original content. For example, "On" becomes "All"
        ' when this option is True and "BlackOnly" when it is False; oAppOption is read only on
        ' this path.
        If oAppOption.BulkFunctionConvertTrueIsColor Then
            '旧機種の設定値を、カラー機/白黒機のいずれに変換するか、
            '選択するオプションに従う。
            Return "All"
        End If

        Return "BlackOnly"


    End Function

End Class
End Namespace
