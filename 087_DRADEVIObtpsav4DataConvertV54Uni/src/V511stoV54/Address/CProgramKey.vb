Option Explicit On
Option Strict On

Imports DRADEVIO.BT.psa.v4.DataConvertV54.UnityToUnity.V511stoV54.Common

Imports DRADEVIO.BT.psa.v4.DataObjectV54
Imports DRADEVIO.BT.psa.v4.DataObjectV511s

Namespace V511stoV54.Address
    ''' <summary>
    ''' Converts program keys by defaulting a new object, copying into it through
    ''' CTransferByReflection, then translating the edit flag.
    ''' </summary>
    Public Class CProgramKey
        '--------------------------------------------------------------------------------
        '   Method Name : Convert()
        '   Function    : This method is used to convert data of collection
        '   Argument    : ByVal sourceList As DataObjectV511s.Device.Address.CProgramKeyCollection
        '   Return      : DataObjectV54.Device.Address.CProgramKeyCollection
        '   Date        : 2008.09.11
        '--------------------------------------------------------------------------------
        Public Shared Function Convert(ByVal sourceList As DataObjectV511s.Device.Address.CProgramKeyCollection) _
            As DataObjectV54.Device.Address.CProgramKeyCollection

            Dim dest As New DataObjectV54.Device.Address.CProgramKeyCollection
            Dim item As DataObjectV511s.Device.Address.CProgramKey

            ' Every source entry is converted in order with no filtering. An empty source gives an
            ' empty collection.
            For Each item In sourceList
                dest.Add(Convert(item))
            Next
            Return dest
        End Function
        '--------------------------------------------------------------------------------
        '   Method Name : Convert()
        '   Function    : This method is used to convert data of item
        '   Argument    : ByVal source As DataObjectV511s.Device.Address.CProgramKey
        '   Return      : DataObjectV54.Device.Address.CProgramKey
        '   Date        : 2008.09.11
        '--------------------------------------------------------------------------------
        Public Shared Function Convert(ByVal source As DataObjectV511s.Device.Address.CProgramKey) As DataObjectV54.Device.Address.CProgramKey
            Dim dest As New DataObjectV54.Device.Address.CProgramKey
            ' Order matters here. Defaults come first and Transfer writes over them. EditFlag is
            ' set last so the translated flag is not overwritten.
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CType(dest, Object))
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class
End Namespace
