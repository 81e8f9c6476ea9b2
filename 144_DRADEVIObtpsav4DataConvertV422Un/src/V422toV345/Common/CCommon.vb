Imports V422 = DRADEVIO.bt.psa.v4.DataObjectV422.Device
Imports V345 = DRADEVIO.bt.psa.v4.DataObjectV345.Device
Namespace V422toV345.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each flag by name. A value not listed falls out of the Select, and the function
        ''' then returns the enum's default, 0.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V422.Common.CEnumDefine.EEditFlag) As V345.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case V422.Common.CEnumDefine.EEditFlag.Nothing
                    Return V345.Common.CEnumDefine.EEditFlag.Nothing
                Case V422.Common.CEnumDefine.EEditFlag.Add
                    Return V345.Common.CEnumDefine.EEditFlag.Add
                Case V422.Common.CEnumDefine.EEditFlag.Delete
                    Return V345.Common.CEnumDefine.EEditFlag.Delete
                Case V422.Common.CEnumDefine.EEditFlag.Replace
                    Return V345.Common.CEnumDefine.EEditFlag.Replace
                Case V422.Common.CEnumDefine.EEditFlag.Assignment
                    Return V345.Common.CEnumDefine.EEditFlag.Assignment
                Case V422.Common.CEnumDefine.EEditFlag.Append
                    Return V345.Common.CEnumDefine.EEditFlag.Append
                Case V422.Common.CEnumDefine.EEditFlag.Insert
                    Return V345.Common.CEnumDefine.EEditFlag.Insert
            End Select
        End Function

    End Class
End Namespace
