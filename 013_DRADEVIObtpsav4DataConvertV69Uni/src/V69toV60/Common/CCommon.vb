' Shared helpers for the V69 to V60 conversion. One maps the record edit-state enum between the
' two object models, and one maps a print colour mode string using an application option.
Imports DRADEVIO.bt.psa.v4.DataObjectV69
Imports OLD = DRADEVIO.bt.psa.v4.DataObjectV60

Namespace V69toV60.Common
Public Class CCommon

    ''' <summary>
    ''' Each recognised V69 flag is cast by its underlying numeric value, so the V60 result holds
    ''' the same number as the V69 member; a value matching no case reaches End Function and returns
    ''' the enum's default of 0.
    ''' </summary>
    Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV69.Device.Common.CEnumDefine.EEditFlag) As OLD.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended
                Return CType(DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended, OLD.Device.Common.CEnumDefine.EEditFlag)
            Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return CType(DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Deleted, OLD.Device.Common.CEnumDefine.EEditFlag)
            Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
                Return CType(DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified, OLD.Device.Common.CEnumDefine.EEditFlag)
            Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                Return CType(DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered, OLD.Device.Common.CEnumDefine.EEditFlag)
            Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
                Return CType(DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified, OLD.Device.Common.CEnumDefine.EEditFlag)
            Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
                Return CType(DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified, OLD.Device.Common.CEnumDefine.EEditFlag)
            Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                Return CType(DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered, OLD.Device.Common.CEnumDefine.EEditFlag)
        End Select
    End Function

    ''' --------------------------------------------------------------------------------------------------
    ''' <summary>
    '''   FunctionLimitPrint.ColorMode ver6.9⇒Ver.6.0 変換処理
    ''' </summary>
    ''' --------------------------------------------------------------------------------------------------
    Public Overloads Shared Function ConvertFunctionLimitV69toV60forPrint(ByVal source As String, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String

        ' "Off" is kept, and any other value, including Nothing or an unknown string, is treated
        ' as printing enabled.
        If "Off".Equals(source) Then
            Return "Off"
        Else
            ' Apart from "Off", the V69 value itself is discarded and only the option decides:
            ' with the option True, "BlackOnly" becomes "All"; with it False, any colour value
            ' becomes "BlackOnly".
            If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                Return "All"
            Else
                Return "BlackOnly"
            End If
        End If
    End Function

End Class
End Namespace
