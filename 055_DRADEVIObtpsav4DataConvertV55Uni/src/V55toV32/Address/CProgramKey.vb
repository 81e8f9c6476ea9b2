Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV32.Common
Imports ConvertCommon = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV32.Common.CCommon

Namespace V55toV32.Address

    ''' <summary>
    ''' This is a converting class from CProgramKeyCollection(V5.5) class to CProgramKeyCollection(V3.2) class.
    ''' </summary>
    ''' <remarks>
    ''' Created ref from v3.2 version
    ''' </remarks>
    Public Class CProgramKey
        ''' <summary>
        ''' This is a converting method.
        ''' </summary>
        ''' <param name="sourceList">Source data(CProgramKeyCollection(V5.5))</param>
        ''' <returns>Destination data(CProgramKeyCollection(V3.2))</returns>
        ''' <remarks>
        ''' This method convert all properties and will return result of convert.
        ''' </remarks>
        Public Shared Function Convert( _
                            ByVal sourceList As DataObjectV55.Device.Address.CProgramKeyCollection) As DataObjectV32.Device.Address.CProgramKeyCollection

            ' One V3.2 key is made per V5.5 key, in source order, with no filtering.
            Dim destList As New DataObjectV32.Device.Address.CProgramKeyCollection

            For Each sourceItem As DataObjectV55.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(sourceItem))

            Next

            Return destList

        End Function

        ''' <summary>
        ''' This is a converting method.
        ''' </summary>
        ''' <param name="source">Source data(CProgramKey(V5.5))</param>
        ''' <returns>Destination data(CProgramKey(V3.2))</returns>
        ''' <remarks>
        ''' This method convert all properties and will return result of convert.
        ''' </remarks>
        Public Shared Function Convert(ByVal source As DataObjectV55.Device.Address.CProgramKey) As DataObjectV32.Device.Address.CProgramKey

            Dim objDest As Object
            Dim dest As New DataObjectV32.Device.Address.CProgramKey
            ' Defaults are applied before the reflection transfer, so fields the transfer does not
            ' set keep their V3.2 defaults.
            dest.SetDefault(True)

            objDest = dest
            ' objDest and dest refer to the same instance, so what Transfer writes is read through
            ' dest. The EditFlag set afterwards replaces whatever the transfer put there.
            CTransferByReflection.Transfer(source, objDest)

            '----------------------------------------------------------------
            ' EditFlag
            '----------------------------------------------------------------
            dest.EditFlag = ConvertCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class
End Namespace
