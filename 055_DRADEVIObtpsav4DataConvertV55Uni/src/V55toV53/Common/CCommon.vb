Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V55toV53.Common
    Public Class CCommon

        'Common------------------------------------------------------------------------
        ''' <summary>
        ''' EditFlagÇÃïœä∑
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag

            ' Values are mapped by name rather than by cast, so the two enums need not share
            ' numeric values. A value not listed here falls out of the Select and returns the V53
            ' enum's zero value.
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.None
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.None
                Case CEnumDefine.EEditFlag.Original
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Original
                Case CEnumDefine.EEditFlag.AnyObject
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.AnyObject
                Case CEnumDefine.EEditFlag.AnyProperty
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.AnyProperty
                Case CEnumDefine.EEditFlag.AddAndAnyProperty
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.AddAndAnyProperty
                Case CEnumDefine.EEditFlag.Add
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Add
                Case CEnumDefine.EEditFlag.Delete
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Delete
            End Select

        End Function

        ''' <summary>
        ''' "Off" passes through. Any other value, including Nothing or an unknown string, becomes
        ''' "All" or "BlackOnly" depending on the option. Example: "BlackOnly" with
        ''' BulkFunctionConvertTrueIsColor True gives "All".
        ''' </summary>
        Public Shared Function ConvertFunctionLimitV55toV53forPrint(ByVal source As String, ByVal oAppOption As CAppOption) As String

            ' Equals is called on the literal, so a Nothing source compares false instead of
            ' throwing. The comparison is case-sensitive.
            If "Off".Equals(source) Then
                Return "Off"
            End If

            If oAppOption.BulkFunctionConvertTrueIsColor Then
                Return "All"
            Else
                Return "BlackOnly"
            End If

        End Function

    End Class
End Namespace
