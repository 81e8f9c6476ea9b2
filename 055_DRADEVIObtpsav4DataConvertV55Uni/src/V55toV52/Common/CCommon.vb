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
            ' Values are matched by member name, so the two enums may use different numbers. A
            ' value not listed falls out of the Select and returns the default, zero-valued
            ' EEditFlag.
            Select Case CType(objEditFlag, Integer)
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.AddNew
                    Return EEditFlag.AddNew
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modify
                    Return EEditFlag.Modify
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return EEditFlag.Delete
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.AddIfNotExist
                    Return EEditFlag.AddIfNotExist
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.AddModify
                    Return EEditFlag.AddModify
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Swap
                    Return EEditFlag.Swap
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.AddIfNotExist2
                    Return EEditFlag.AddIfNotExist2
            End Select
        End Function

        ''' <summary>
        ''' Only an exact "Off" stays "Off". Nothing or any other value counts as enabled, and the
        ''' option then picks "All" or "BlackOnly". For example, "Color" with
        ''' BulkFunctionConvertTrueIsColor False gives "BlackOnly".
        ''' </summary>
        Public Shared Function ConvertFunctionLimitV55toV52forPrint(ByVal source As String, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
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
