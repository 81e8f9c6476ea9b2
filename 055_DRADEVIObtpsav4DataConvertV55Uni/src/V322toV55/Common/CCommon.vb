Imports System
Imports DRADEVIO.bt.psa.v4.DataConvertV23
Imports DRADEVIO.bt.psa.v4.DataConvertV30
Imports DRADEVIO.bt.psa.v4.DataConvertV31
Imports DRADEVIO.bt.psa.v4.DataConvertV32
Imports DRADEVIO.bt.psa.v4.DataConvertV34
Imports DRADEVIO.bt.psa.v4.DataConvertV40
Imports DRADEVIO.bt.psa.v4.DataConvertV41
Imports DRADEVIO.bt.psa.v4.DataConvertV401
Imports V322 = DRADEVIO.bt.psa.v4
Imports V55 = DRADEVIO.bt.psa.v4

Namespace V322toV55.Common
Partial Public Class CCommon
    ''' <summary>
    ''' ブーリアン値を反転するもの
    ''' </summary>
    Public Shared Function ChengeBoolean(ByVal value As Boolean) As Boolean
        ' Returns the logical opposite of value: True gives False and False gives True.
        ' CAbbr.ConvertItem applies it to the Internet fax capability and resolution flags, so
        ' each of those is stored inverted in the 5.5 object.
        If value = True Then
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' データを変換するもの
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal EditFlag As V322.DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As V55.DataObjectV55.Device.Common.CEnumDefine.EEditFlag
        ' Each of the seven named 3.2.2 values maps to the 5.5 value of the same name. Any other
        ' value falls through the Select, and the function then returns the default value of the
        ' 5.5 enumeration.
        Select Case EditFlag
            Case V322.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                Return V55.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
            Case V322.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                Return V55.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
            Case V322.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return V55.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case V322.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                Return V55.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
            Case V322.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return V55.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case V322.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
                Return V55.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnError
            Case V322.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return V55.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function

End Class
End Namespace
