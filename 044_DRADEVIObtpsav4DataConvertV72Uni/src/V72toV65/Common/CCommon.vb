Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72
Imports V65 = DRADEVIO.bt.psa.v4.DataObjectV65

Namespace V72toV65.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps by member name, not by number, so the V65 values need not match the V72 ones. A
        ''' value outside the seven cases leaves the result at the V65 enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(objEditFlag As V72.Device.Common.CEnumDefine.EEditFlag) As V65.Device.Common.CEnumDefine.EEditFlag
            Dim NewEditFlag As V65.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case V72.Device.Common.CEnumDefine.EEditFlag.Add
                    NewEditFlag = V65.Device.Common.CEnumDefine.EEditFlag.Add
                Case V72.Device.Common.CEnumDefine.EEditFlag.Delete
                    NewEditFlag = V65.Device.Common.CEnumDefine.EEditFlag.Delete
                Case V72.Device.Common.CEnumDefine.EEditFlag.LockAdd
                    NewEditFlag = V65.Device.Common.CEnumDefine.EEditFlag.LockAdd
                Case V72.Device.Common.CEnumDefine.EEditFlag.LockDelete
                    NewEditFlag = V65.Device.Common.CEnumDefine.EEditFlag.LockDelete
                Case V72.Device.Common.CEnumDefine.EEditFlag.LockReplace
                    NewEditFlag = V65.Device.Common.CEnumDefine.EEditFlag.LockReplace
                Case V72.Device.Common.CEnumDefine.EEditFlag.NoAction
                    NewEditFlag = V65.Device.Common.CEnumDefine.EEditFlag.NoAction
                Case V72.Device.Common.CEnumDefine.EEditFlag.Replace
                    NewEditFlag = V65.Device.Common.CEnumDefine.EEditFlag.Replace
            End Select

            Return NewEditFlag
        End Function

        ''' <summary>
        ''' V72→V65へのFunctionLimitの変換処理
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertFunctionLimitV72toV65forPrint(ByVal source As String, oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String

            ' Cases are tested in order, so "Off" always survives. Any other value, Nothing
            ' included, becomes "All" when the bulk option treats True as color, and "BlackOnly"
            ' otherwise. oAppOption is read only when source is not "Off".
            Select Case True
                Case "Off".Equals(source)
                    Return "Off"

                Case oAppOption.BulkFunctionConvertTrueIsColor
                    Return "All"

                Case Else
                    Return "BlackOnly"

            End Select

        End Function

    End Class

End Namespace
