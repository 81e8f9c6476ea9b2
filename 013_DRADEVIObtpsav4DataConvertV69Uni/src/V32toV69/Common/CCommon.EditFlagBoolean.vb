' Shared helpers used across the V32-to-V69 converters: one maps V32 edit-flag enum values to V69
' ones, the other turns V32 string flags into Booleans.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v3.DataObjectV32
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common

Namespace V32toV69.Common

    Public Class CCommon


        ''' <summary>
        ''' Changs a V3x EditFlag Enum to Yours
        ''' </summary>
        ''' <param name="objEditFlag">enumEditFlag V3x Branch</param>
        ''' <returns>the edit flag.</returns>
        Public Shared Function GetEditFlag(objEditFlag As v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
            ' Any input value not matched by a Case leaves objFlag at the enum's default (zero)
            ' value, and that value is returned.
            Dim objFlag As CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                    objFlag = CEnumDefine.EEditFlag.Appended
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                    objFlag = CEnumDefine.EEditFlag.Registered
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                    objFlag = CEnumDefine.EEditFlag.Appended
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                    objFlag = CEnumDefine.EEditFlag.Appended
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                    objFlag = CEnumDefine.EEditFlag.Appended
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                    objFlag = CEnumDefine.EEditFlag.Deleted
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                    objFlag = CEnumDefine.EEditFlag.Modified
            End Select

            Return objFlag
        End Function

        ''' <summary>
        ''' Boolean
        ''' string convert function 
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In Visual Basic a Nothing string also compares equal to "", so both Nothing and
            ' empty input give False.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts "True" or "False" in any letter case and numeric text, where "0"
                ' gives False and any other number gives True; other text throws
                ' InvalidCastException.
                Return CBool(strParam)
            End If
        End Function

    End Class
End Namespace
