' Shared helpers that translate V55 values into their V52 forms: edit flags are mapped by member
' name, and print function limits are reduced according to an application option.
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine

Namespace V55toV52.Common

    Public Class CCommon

#Region "Constants / Enumerations / Structures"
        ''' <summary>
        ''' EditType
        ''' </summary>
        ''' <param name="objEditFlag">EEditFlag</param>
        ''' <returns>EEditFlag</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV55.Device.Common.CEnumDefine.EEditFlag) As EEditFlag
            ' Each V55 member is matched and the V52 member of the same name is returned, so the
            ' mapping does not rely on equal numeric values. A value with no Case falls through,
            ' and the function returns the default EEditFlag, which is zero.
            Select Case CType(objEditFlag, Integer)
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return EEditFlag.Modified
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return EEditFlag.Appended
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return EEditFlag.Deleted
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return EEditFlag.Registered
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return EEditFlag.NotRegistered
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return EEditFlag.OnError
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return EEditFlag.OnErrorDuplicate
            End Select
        End Function

        Public Shared Function ConvertFunctionLimitV55toV52forPrint(ByVal source As String, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
            ' String.Equals is ordinal and case-sensitive, so only exactly "Off" stays "Off".
            ' Anything else, including Nothing, becomes "All" when the option is True; for
            ' example, "Color" with the option False gives "BlackOnly".
            If "Off".Equals(source) Then
                Return "Off"
            Else
                If oAppOption.BulkFunctionConvertTrueIsColor Then
                    Return "All"
                Else
                    Return "BlackOnly"
                End If
            End If
        End Function

#End Region

    End Class

End Namespace
