Imports DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V23toV53.Common

    ''' <summary>
    ''' Convert common
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' Maps each V23 flag to the V53 flag of the same name, so the underlying numbers of the
        ''' two enums need not match. Unlike the V30 wrapper, this mapping is done here rather than
        ''' forwarded.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.emNone
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.emNone
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.emAdd
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.emAdd
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.emDelete
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.emDelete
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.emSignChange
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.emSignChange
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.emIgnore
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.emIgnore
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.emUserChange
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.emUserChange
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.emUserAdd
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.emUserAdd
            End Select

        End Function


        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Dim _var As Boolean

            ' In VB, Nothing equals "", so a missing value gives False without reaching CBool.
            If strParam = "" Then
                Return False
            End If

            ' Text that is neither a Boolean word nor a number throws InvalidCastException.
            _var = CBool(strParam)
            Return _var

        End Function


    End Class

End Namespace
