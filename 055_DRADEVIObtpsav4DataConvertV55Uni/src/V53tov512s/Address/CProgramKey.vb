' Converts program key entries from V53 to V512s data objects. The collection overload passes each
' source entry, in order, to the entry overload. The entry overload sets defaults on a new target,
' hands it to CTransferByReflection.Transfer, and then sets the mapped edit flag.
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.HomeSetting

Namespace V53tov512s.Address
    Public Class CProgramKey
        ''' <summary>
        '''  Reconstructメソッド
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CProgramKeyCollection
            'Return:CProgramKeyCollection
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CProgramKeyCollection
            Dim object_source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKey

            ' No entry is filtered, so the result has one entry per source entry in the same
            ' order.
            For Each object_source In sourceList
                dest.Add(Convert(object_source))
            Next

            Return dest

        End Function

        ''' <summary>
        ''' Reconstructメソッド
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CProgramKey
            Dim objDest As Object
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CProgramKey
            ' Defaults are applied before the transfer, so whatever the transfer writes lands on
            ' top of them.
            dest.SetDefault(True)
            objDest = dest
            CTransferByReflection.Transfer(source, objDest)
            ' Assigned after the transfer, so the mapped flag replaces whatever the transfer put
            ' in EditFlag.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53tov512s.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class

End Namespace
