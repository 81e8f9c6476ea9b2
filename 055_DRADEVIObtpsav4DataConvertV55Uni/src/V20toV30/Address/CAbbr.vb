Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address

Namespace V20toV30.Address
    ''' <summary>
    ''' Converts V20 address entries to V30 by chaining the V20-to-V23 converter with the V23-to-V30
    ''' one. No field is mapped here, so mapping changes belong in those two steps.
    ''' </summary>
    Public Class CAbbr

#Region "CreateCollection"

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        '''     This function converts an address collection of V20 to V30.
        ''' </summary>
        ''' <param name="sourceList">[in]An address collection of V20.</param>
        ''' <returns>
        '''     <para>Type: V3 CollectionType is mapped Collection type)</para>
        '''     <list type="bullet">
        '''         <item>Related item name: sourceList</item>
        '''         <item>Related Type name: Device.Address.CAbbrCollection</item>
        '''     </list>   
        ''' </returns>
        ''' ----------------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As DataObject.Device.Address.CAbbrCollection) As CAbbrCollection

            ' The inner call must run first, because the V23-to-V30 step accepts only V23 types.
            Return V23toV30.Address.CAbbr.CreateCollection(DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))

        End Function

#End Region

#Region "Conv V2 obj To V3 obj"

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        '''     This function converts an address collection of V20 to V30.
        ''' </summary>
        ''' <param name="sourceList">[in]An address collection of V20.</param>
        ''' <param name="destList">[out]An address collection of V30.</param>
        ''' <param name="intStartIndex">[in]The start index to convert.</param>
        ''' <returns>
        '''     <para>Type: Integer</para>
        ''' </returns>
        ''' ----------------------------------------------------------------------------
        Public Shared Function MoveCollection( _
                                        ByVal sourceList As DataObject.Device.Address.CAbbrCollection, _
                                                    ByRef destList As CAbbrCollection, _
                                                    ByVal intStartIndex As Integer) As Integer

            '------------------------ Use Interface Part ------------------------
            Dim v23Col As DataObjectV23.Device.Address.CAbbrCollection = _
                DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)

            ' The whole source list is converted to V23 first. intStartIndex is handed unchanged
            ' to the second step only, and that step's return value is passed back as is.
            Return V23toV30.Address.CAbbr.MoveCollection(v23Col, destList, intStartIndex)

        End Function

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        '''     This function converts an address detail of V20 to V30.
        ''' </summary>
        ''' <param name="source">[in]An address detail of V20.</param>
        ''' <param name="dest">[out]An address detail of V30.</param>
        ''' <returns>
        '''     <para>Type: V30 CAbbr Type is mapped Abbr type)</para>
        '''     <list type="bullet">
        '''         <item>Related item name: dest</item>
        '''         <item>Related Type name: Device.Address.CAbbr</item>
        '''     </list>   
        ''' </returns>
        ''' ----------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObject.Device.Address.CAbbr, _
                                           ByRef dest As DataObjectV30.Device.Address.CAbbr) As DataObjectV30.Device.Address.CAbbr
            '------------------------ Use Interface Part ------------------------
            Dim v23Dest As DataObjectV23.Device.Address.CAbbr = Nothing
            ' The returned V23 object, not v23Dest, is what feeds the next step.
            Dim v23Source As DataObjectV23.Device.Address.CAbbr = _
                DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, v23Dest)

            ' dest goes straight to the V23-to-V30 step, and this method neither reads nor sets
            ' it.
            Return V23toV30.Address.CAbbr.ConvertItem(v23Source, dest)

        End Function

#End Region

    End Class
End Namespace
