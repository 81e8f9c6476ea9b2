Imports V322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401

Namespace V322toV401.Common
    Public Class CCommon

        ''' <summary>
        ''' Members are mapped by name, not by numeric value, so the two EEditFlag enums need not
        ''' share numbers. Any member added to the V322 enum needs its own Case here.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V322.Device.Common.CEnumDefine.EEditFlag _
                                 ) As V401.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag

                Case V322.Device.Common.CEnumDefine.EEditFlag.None
                    Return V401.Device.Common.CEnumDefine.EEditFlag.None
                Case V322.Device.Common.CEnumDefine.EEditFlag.Create
                    Return V401.Device.Common.CEnumDefine.EEditFlag.Create
                Case V322.Device.Common.CEnumDefine.EEditFlag.Update
                    Return V401.Device.Common.CEnumDefine.EEditFlag.Update
                Case V322.Device.Common.CEnumDefine.EEditFlag.Remove
                    Return V401.Device.Common.CEnumDefine.EEditFlag.Remove
                Case V322.Device.Common.CEnumDefine.EEditFlag.SetBefore
                    Return V401.Device.Common.CEnumDefine.EEditFlag.SetBefore
                Case V322.Device.Common.CEnumDefine.EEditFlag.SetBeforeAndUpdate
                    Return V401.Device.Common.CEnumDefine.EEditFlag.SetBeforeAndUpdate
                Case V322.Device.Common.CEnumDefine.EEditFlag.SetBeforeAndRemove
                    Return V401.Device.Common.CEnumDefine.EEditFlag.SetBeforeAndRemove

            End Select

        End Function

        ''' <summary>
        ''' An empty string gives False without reaching CBool. CBool throws InvalidCastException on
        ''' text it cannot read as a Boolean or a number. For example, "True" or "1" gives True, and
        ''' "0" gives False.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String _
                                 ) As Boolean

            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If

        End Function
    End Class

End Namespace
