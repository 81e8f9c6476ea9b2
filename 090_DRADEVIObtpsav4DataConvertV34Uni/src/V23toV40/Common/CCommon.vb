Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports testTarget = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine


Namespace V23toV40.Common
    ''' <summary>
    ''' Shared helpers used by the V23-to-V40 converters.
    ''' </summary>
    Public Class CCommon
        ''' <summary>編集区分の変換</summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag
            Dim retValue As testTarget.EEditFlag
            ' Members are matched by name, so the two enums need not share numeric values. A value
            ' with no Case leaves retValue at its default, the zero value of the V40 enum.
            Select Case objEditFlag
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.DeleteFlag
                    retValue = testTarget.EEditFlag.DeleteFlag
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.None
                    retValue = testTarget.EEditFlag.None
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NewFlag
                    retValue = testTarget.EEditFlag.NewFlag
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.EditFlag
                    retValue = testTarget.EEditFlag.EditFlag
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.DoneFlag
                    retValue = testTarget.EEditFlag.DoneFlag
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.CancelFlag
                    retValue = testTarget.EEditFlag.CancelFlag
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.IsEntity
                    retValue = testTarget.EEditFlag.IsEntity
            End Select
            Return retValue
        End Function

        ''' <summary>
        ''' An empty string or Nothing gives False. Any other text goes through the VB Boolean
        ''' conversion, which accepts True/False in any case or a number, and throws
        ''' InvalidCastException for anything else.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CType(strParam, Boolean)
            End If
        End Function

    End Class

End Namespace
