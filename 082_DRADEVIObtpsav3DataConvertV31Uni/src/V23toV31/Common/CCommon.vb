Namespace V23toV31.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each V23 edit flag to the V31 member of the same name. A value not listed falls out
        ''' of the Select without a Return, so the function yields the default of the V31 enum, its
        ''' zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.INSERT
                    Return bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.INSERT
                Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NONE
                    Return bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.NONE
                Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OVERWRITE
                    Return bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OVERWRITE
                Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.RENEW
                    Return bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.RENEW
                Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.UPDATE
                    Return bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.UPDATE
                Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.INITIALIZE
                    Return bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.INITIALIZE
                Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OVERWRITEINIT
                    Return bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OVERWRITEINIT
            End Select
        End Function
        ''' <summary>
        ''' Turns a stored flag string into a Boolean. Both "" and Nothing return False, since VB
        ''' compares Nothing equal to "". Other text goes to CBool: "True" and "false" parse in any
        ''' case, numeric text is False only for zero, and anything else throws
        ''' InvalidCastException.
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
