Imports EditFlag = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag

Namespace V30toV53.Common
    ''' <summary>
    ''' Maps each edit-flag value of the V30 model onto the V53 value of the same name.
    ''' </summary>
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As EditFlag
            Select Case objEditFlag
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Change : Return EditFlag.Change
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Clear : Return EditFlag.Clear
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Default : Return EditFlag.Default
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.EditError : Return EditFlag.EditError
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Exchange : Return EditFlag.Exchange
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.None : Return EditFlag.None
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Output : Return EditFlag.Output
            End Select
        End Function
        ''' <summary>
        ''' An empty string, or Nothing, gives False; any other text goes through CBool, so
        ''' "True"/"False" in any case and numeric text are accepted, and other text throws
        ''' InvalidCastException.
        ''' </summary>
        Public Shared Function ChengeBoolean(strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function
    End Class
End Namespace
