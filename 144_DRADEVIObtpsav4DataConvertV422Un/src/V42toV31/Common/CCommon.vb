' Maps an edit-state flag of the V4.2 device model onto the same-named flag of the V3.1 model.
' Record status, such as modified, deleted or duplicate error, thus survives conversion. It is one
' stateless shared function that can be called at any time.
Imports System.Runtime.InteropServices

Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v4.DataConvertV42

Namespace V42toV31.Common

    Public Class CCommon

        ''' <summary>
        ''' Matches members by name, so the result stays correct even if the two enums assign
        ''' different numbers.
        ''' </summary>
        Public Shared Function GetEditFlag( _
                            ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag _
                           ) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag
            ' Without an initializer this holds the V3.1 enum's zero value. Any V4.2 flag not
            ' listed below comes back as that value, and no exception is thrown.
            Dim EditFlag As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag

            ' Seven one-to-one cases; a new V4.2 flag needs a case here or it falls to that zero
            ' value.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                    EditFlag = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                    EditFlag = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                    EditFlag = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                    EditFlag = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    EditFlag = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnError
                    EditFlag = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    EditFlag = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return EditFlag
        End Function


    End Class

End Namespace
