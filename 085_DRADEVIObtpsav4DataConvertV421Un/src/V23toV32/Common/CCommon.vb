' Small value helpers for the V23-to-V32 conversion: mapping the edit-flag enum between versions
' and turning a string into a Boolean.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3


Namespace V23toV32.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps by numeric value, so 0 through 6 each go to the same number; for example, V23 flag
        ''' 4 becomes V32 flag 4. Any other value matches no Case and ret32 keeps the enum default
        ''' of 0, so a V23 value of 9 comes out as 0.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DataObjectV32.Device.Common.CEnumDefine.EEditFlag

            Dim ret32 As DataObjectV32.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case CType(1, DataObjectV23.Device.Common.CEnumDefine.EEditFlag)
                    ret32 = CType(1, DataObjectV32.Device.Common.CEnumDefine.EEditFlag)
                Case CType(0, DataObjectV23.Device.Common.CEnumDefine.EEditFlag)
                    ret32 = CType(0, DataObjectV32.Device.Common.CEnumDefine.EEditFlag)
                Case CType(2, DataObjectV23.Device.Common.CEnumDefine.EEditFlag)
                    ret32 = CType(2, DataObjectV32.Device.Common.CEnumDefine.EEditFlag)
                Case CType(3, DataObjectV23.Device.Common.CEnumDefine.EEditFlag)
                    ret32 = CType(3, DataObjectV32.Device.Common.CEnumDefine.EEditFlag)
                Case CType(4, DataObjectV23.Device.Common.CEnumDefine.EEditFlag)
                    ret32 = CType(4, DataObjectV32.Device.Common.CEnumDefine.EEditFlag)
                Case CType(5, DataObjectV23.Device.Common.CEnumDefine.EEditFlag)
                    ret32 = CType(5, DataObjectV32.Device.Common.CEnumDefine.EEditFlag)
                Case CType(6, DataObjectV23.Device.Common.CEnumDefine.EEditFlag)
                    ret32 = CType(6, DataObjectV32.Device.Common.CEnumDefine.EEditFlag)
            End Select

            Return ret32
        End Function

        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            Dim blnRet As Boolean

            ' In VB this comparison is also true for Nothing, so both Nothing and "" give False.
            If strParam = "" Then
                blnRet = False
            Else
                ' CBool accepts "True" or "False" in any case, and numeric text where non-zero is
                ' True ("0" gives False, "2" gives True). Any other text raises
                ' InvalidCastException.
                blnRet = CBool(strParam)
            End If

            Return blnRet
        End Function

    End Class

End Namespace
