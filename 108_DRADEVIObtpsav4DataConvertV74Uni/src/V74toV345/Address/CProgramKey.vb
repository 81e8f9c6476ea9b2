Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV345.Common

Namespace V74toV345.Address

    ''' <summary>
    '''   Convert the CProgramKey value and the
    '''   CProgramKey collection.
    ''' </summary>
    Public Class CProgramKey


        ''' <summary>
        '''   Convert the si 69 type collection to the si 345 type collection.
        ''' </summary>
        ''' <param name="sourceList">
        '''   The sourceList as si 69 type collection.
        ''' </param>
        Public Shared Function Convert(ByVal sourceList As DataObjectV74.Device.Address.CProgramKeyCollection) _
                                             As DataObjectV345.Device.Address.CProgramKeyCollection

            ' One destination entry is produced for each source entry, in order. No send-mode
            ' filter is applied.
            Dim destList As New DataObjectV345.Device.Address.CProgramKeyCollection

            For Each source As DataObjectV74.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(source))

            Next

            Return destList
        End Function


        ''' <summary>
        '''   Convert the CProgramKey type value.
        ''' </summary>
        ''' <param name="source">The source is CProgramKey data type.</param>
        ''' <returns>return the CProgramKey type value.</returns>
        Public Shared Function Convert(ByVal source As DataObjectV74.Device.Address.CProgramKey) As DataObjectV345.Device.Address.CProgramKey

            Dim dest As New DataObjectV345.Device.Address.CProgramKey
            ' Defaults go first so that properties the reflection transfer does not fill keep
            ' their default values. EditFlag is mapped afterwards so that the converted value
            ' wins.
            dest.SetDefault(True)

            CTransferByReflection.Transfer(source, CObj(dest))

            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class
End Namespace
