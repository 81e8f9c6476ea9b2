Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine

Namespace V32toV53.Common

    Public Class CCommon

        ''' <summary>
        ''' Maps each old edit flag to the new flag of the same name. A value not listed falls out
        ''' of the Select and returns the zero value of EEditFlag.
        ''' </summary>
        Public Shared Function GetEditFlag( _
           ByVal objEditFlag As v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As EEditFlag

            Select Case objEditFlag
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.dummy
                    Return EEditFlag.dummy
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.others
                    Return EEditFlag.others
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.add
                    Return EEditFlag.add
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.change
                    Return EEditFlag.change
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.del
                    Return EEditFlag.del
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.ready
                    Return EEditFlag.ready
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.reflect
                    Return EEditFlag.reflect
            End Select
        End Function

        ''' <summary>
        ''' Empty text and Nothing, which VB compares equal to "", give False. Other text goes to
        ''' CBool, which throws InvalidCastException on non-boolean text.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function
    End Class
End Namespace
