Option Explicit On
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V55toV74.Common

Namespace V55toV74.Address
    ''' <summary>
    '''   CProgramKey convert object
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CProgramKey
        ''' <summary>
        '''   Convert collection data from sourceList to destList
        ''' </summary>
        ''' <param name="sourceList">source list is convert</param>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function Convert(ByVal sourceList _
                                        As DataObjectV55.Device.Address.CProgramKeyCollection _
                                       ) As DataObjectV74.Device.Address.CProgramKeyCollection

            ' One output key is made per input key, in source order, with no filtering.
            Dim destList As New DataObjectV74.Device.Address.CProgramKeyCollection
            Dim sourceItem As DataObjectV55.Device.Address.CProgramKey

            For Each sourceItem In sourceList
                destList.Add(Convert(sourceItem))
            Next

            Return destList

        End Function

        ''' <summary>
        '''   Convert public informtion
        ''' </summary>
        ''' <param name="source">source is convert</param>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function Convert(ByVal source As DataObjectV55.Device.Address.CProgramKey _
                                       ) As DataObjectV74.Device.Address.CProgramKey


            Dim dest As New DataObjectV74.Device.Address.CProgramKey
            ' Defaults go in before the reflection transfer so the copied values take precedence.
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))
            ' EditFlag is set after the transfer, so the value mapped by CCommon.GetEditFlag is
            ' the one kept.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return dest

        End Function

    End Class

End Namespace
