' Shared helpers for the V32-to-V53 converters. One turns the string-typed flags of V32 data into
' Booleans. The other maps a V32 edit flag to the V53 enum member of the same name. Both keep no
' state and are called one value at a time from the conversion code.
Imports DRADEVIO.bt.psa.v3

Namespace V32toV53.Common
    ''' <summary>
    ''' To manage common resources
    ''' </summary>
    Public Class CCommon

#Region "Enum"
        ''' <summary>
        ''' To change Boolean
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Dim bolReturn As Boolean
            ' An empty string yields False without reaching CBool, and by VB string comparison so
            ' does Nothing. Any other text goes to CBool, so "True" or "False" in any case and
            ' numeric text such as "0" or "1" convert, while other text throws
            ' InvalidCastException.
            If strParam = String.Empty Then
                bolReturn = False
            Else
                bolReturn = CBool(strParam)
            End If
            Return bolReturn
        End Function

        ''' <summary>
        ''' To change EditFlag
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV32.Device.Common.CEnumDefine.EEditFlag) _
                        As DataObjectV53.Device.Common.CEnumDefine.EEditFlag

            ' Each V32 member is matched to the V53 member with the same name, so Modified stays
            ' Modified and Deleted stays Deleted.
            Select Case objEditFlag
                Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
            End Select

        End Function

#End Region

    End Class
End Namespace
