Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine
Namespace V32toV62.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each v32 edit flag to the v62 value of the same name. A value not listed falls
        ''' through and returns the v62 enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As EEditFlag
            Select Case objEditFlag
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Add
                    Return EEditFlag.Add
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Del
                    Return EEditFlag.Del
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Edit
                    Return EEditFlag.Edit
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.MoveIn
                    Return EEditFlag.MoveIn
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.MoveFrom
                    Return EEditFlag.MoveFrom
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.MoveAndEdit
                    Return EEditFlag.MoveAndEdit
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.DeleteAndEdit
                    Return EEditFlag.DeleteAndEdit
            End Select
        End Function
        ''' <summary>
        ''' Empty text or Nothing gives False, since VB compares Nothing equal to "". Other text
        ''' goes through CBool, which throws InvalidCastException for text it cannot read.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return 0

            Else
                Return CBool(strParam)
            End If
        End Function
    End Class
    
End Namespace
