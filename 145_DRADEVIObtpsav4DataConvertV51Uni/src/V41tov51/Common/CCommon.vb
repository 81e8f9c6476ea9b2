Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports V41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports V51 = DRADEVIO.bt.psa.v4.DataObjectV51

Namespace V41tov51.Common
''' <summary>
''' Shared helpers used across the V41-to-V51 conversion.
''' </summary>
Public Class CCommon
    ''' <summary>
    ''' Maps each V41 edit flag to the V51 flag of the same name. A value not listed falls out of
    ''' the Select without a Return, so the function gives the V51 enum's zero value.
    ''' </summary>
    Public Shared Function GetEditFlag( _
      ByVal objEditFlag As DataObjectV41.Device.Common.CEnumDefine.EEditFlag _
      ) As DataObjectV51.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case V41.Device.Common.CEnumDefine.EEditFlag.CREATED
                Return V51.Device.Common.CEnumDefine.EEditFlag.CREATED

            Case V41.Device.Common.CEnumDefine.EEditFlag.DELETED
                Return V51.Device.Common.CEnumDefine.EEditFlag.DELETED

            Case V41.Device.Common.CEnumDefine.EEditFlag.UPDATED
                Return V51.Device.Common.CEnumDefine.EEditFlag.UPDATED

            Case V41.Device.Common.CEnumDefine.EEditFlag.DEFAULT_CREATED
                Return V51.Device.Common.CEnumDefine.EEditFlag.DEFAULT_CREATED

            Case V41.Device.Common.CEnumDefine.EEditFlag.DEFAULT_UPDATED
                Return V51.Device.Common.CEnumDefine.EEditFlag.DEFAULT_UPDATED

            Case V41.Device.Common.CEnumDefine.EEditFlag.DEFAULT_DELETED
                Return V51.Device.Common.CEnumDefine.EEditFlag.DEFAULT_DELETED

            Case V41.Device.Common.CEnumDefine.EEditFlag.PRESET
                Return V51.Device.Common.CEnumDefine.EEditFlag.PRESET

        End Select
    End Function
End Class
End Namespace
