Imports V52Common = DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common
Imports V60Common = DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common
Imports selritia2 = DRADEVIO.bt.psa.v2

Namespace V60toV52.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each V60 edit flag to the V52 flag of the same name. A value not listed here falls
        ''' out of the Select, and the function then returns the enum's default value.
        ''' </summary>
        Public Shared Function GetEditFlag(objEditFlag As V60Common.CEnumDefine.EEditFlag) As V52Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case V60Common.CEnumDefine.EEditFlag.Add
                    Return V52Common.CEnumDefine.EEditFlag.Add
                Case V60Common.CEnumDefine.EEditFlag.NoEdit
                    Return V52Common.CEnumDefine.EEditFlag.NoEdit
                Case V60Common.CEnumDefine.EEditFlag.Update
                    Return V52Common.CEnumDefine.EEditFlag.Update
                Case V60Common.CEnumDefine.EEditFlag.Delete
                    Return V52Common.CEnumDefine.EEditFlag.Delete
                Case V60Common.CEnumDefine.EEditFlag.SimpleDelete
                    Return V52Common.CEnumDefine.EEditFlag.SimpleDelete
                Case V60Common.CEnumDefine.EEditFlag.SimpleUpdate
                    Return V52Common.CEnumDefine.EEditFlag.SimpleUpdate
                Case V60Common.CEnumDefine.EEditFlag.SimpleAdd
                    Return V52Common.CEnumDefine.EEditFlag.SimpleAdd
            End Select

        End Function

        ''' <summary>
        ''' "Off" stays "Off". Any other value, Nothing included, becomes "All" when
        ''' BulkFunctionConvertTrueIsColor is set, else "BlackOnly". oAppOption is only read when
        ''' source is not "Off".
        ''' </summary>
        Public Shared Function ConvertFunctionLimitV60toV52forPrint(source As String, oAppOption As selritia2.Plugin.InterfaceDefine.AppOption.CAppOption) As String

            If "Off".Equals(source) = True Then
                Return "Off"
            Else
                If oAppOption.BulkFunctionConvertTrueIsColor Then
                    Return "All"
                Else
                    Return "BlackOnly"
                End If
            End If

        End Function

    End Class
End Namespace
