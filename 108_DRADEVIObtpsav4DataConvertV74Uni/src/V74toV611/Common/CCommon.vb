' Maps enum values and settings from V74 objects to their V611 equivalents for the converter
' classes. GetEditFlag translates edit-state values name for name. The printer function-limit
' converter reduces any setting to one of three strings, guided by an application option.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common
Imports ClassV611 = DRADEVIO.bt.psa.v4.DataObjectV611
Imports ClassV611Conv = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV611
Imports ClassV74 = DRADEVIO.bt.psa.v4.DataObjectV74
Imports ClassV74Conv = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity

Imports SrcEditFlag = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag

Namespace V74toV611.Common
''' <summary>
''' Shared helpers for converting values between the V6.1.3 and V6.1.1 models.
''' </summary>
Public Class CCommon

#Region "Enum Convert"
    ''' <summary>編集フラグの変換</summary>
    ''' <param name="objEditFlag">元オブジェクト</param>
    ''' <returns>編集フラグ</returns>
    Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As SrcEditFlag) As ClassV611.Device.Common.CEnumDefine.EEditFlag

        Dim objReturn As ClassV611.Device.Common.CEnumDefine.EEditFlag

        ' Values outside the listed cases leave objReturn at its default, so they come back as the
        ' zero value of the V611 enum.
        Select Case objEditFlag
            Case SrcEditFlag.Appended
                objReturn = ClassV611.Device.Common.CEnumDefine.EEditFlag.Appended
            Case SrcEditFlag.Registered
                objReturn = ClassV611.Device.Common.CEnumDefine.EEditFlag.Registered
            Case SrcEditFlag.Modified
                objReturn = ClassV611.Device.Common.CEnumDefine.EEditFlag.Modified
            Case SrcEditFlag.Deleted
                objReturn = ClassV611.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case SrcEditFlag.Modified
                objReturn = ClassV611.Device.Common.CEnumDefine.EEditFlag.Modified
            Case SrcEditFlag.Modified
                objReturn = ClassV611.Device.Common.CEnumDefine.EEditFlag.Modified
            Case SrcEditFlag.Appended
                objReturn = ClassV611.Device.Common.CEnumDefine.EEditFlag.Appended
        End Select

        Return objReturn
    End Function
#End Region

#Region "Function Level"
    ''' <summary>機能別制限設定値変換 V6.1.3 -> V6.1.1 (for Printer)</summary>
    ''' <param name="source">変換元</param>
    ''' <returns>変換先</returns>
    Public Shared Function ConvertFunctionLimitV74toV611forPrint(ByVal source As String, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As [String]
        'Printer制約は共有レイアウトに値があるが[Off,T,F]しか設定できない、リストも[Off,T,F]のみ、その為[Off,T,F]以外は全カラーでの設定
        If "Off".Equals(source) Then
            ' The comparison is exact and case-sensitive, so "off" or Nothing falls through to the
            ' color branch below.
            Return "Off"
        Else
            'Printerで[false,true]で出力する機種
            If oAppOption.BulkFunctionConvertTrueIsColor Then
                ' Any other value, such as "T" or "F", becomes "All" when the option is set and
                ' "BlackOnly" otherwise; the source value itself no longer matters.
                Return "All"
            Else
                Return "BlackOnly"
            End If
        End If
    End Function

#End Region
End Class
End Namespace
