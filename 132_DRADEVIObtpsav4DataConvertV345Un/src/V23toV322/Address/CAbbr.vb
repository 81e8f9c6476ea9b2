Imports DRADEVIO.bt.psa
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Namespace V23toV322.Address


    ''' <summary>
    ''' ConverterV322 "V2.3-V3.2.2 Abbr"
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' [Static Method] Create Collection
        ''' </summary>
        ''' <param name="sourceList">Source List</param>
        ''' <returns>Destination List</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV23.Device.Address.CAbbrCollection) _
                                                As DataObjectV322.Device.Address.CAbbrCollection

            ' The inner call builds a complete V4.0 collection, and the outer call lowers it to
            ' V3.2.2. The V4.0 step must run first because its result is the outer input.
            Return DataConvertV345.UnityToUnity.V40toV322.Address.CAbbr.CreateCollection(DataConvertV345.UnityToUnity.V23toV40.Address.CAbbr.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' [Static Method] Converter"Convert ListProperty Member Object"
        ''' </summary>
        ''' <param name="sourceList">Old List</param>
        ''' <param name="destList">New List</param>
        ''' <returns>Last Move Index</returns>
        ''' <remarks>
        ''' The old version is "Device.Address.CAbbrCollection"
        ''' </remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV23.Device.Address.CAbbrCollection _
                                              , ByRef destList As DataObjectV322.Device.Address.CAbbrCollection _
                                              , ByVal intStartIndex As Integer) _
                                              As Integer

            Dim returnval As Integer
            Dim source322 As DataObjectV40.Device.Address.CAbbrCollection
            ' Each call converts the whole source list to V4.0, even when only the entries from
            ' intStartIndex onward are moved.
            source322 = DataConvertV345.UnityToUnity.V23toV40.Address.CAbbr.CreateCollection(sourceList)
            ' intStartIndex is applied to the V4.0 copy, not to sourceList. It matches source
            ' positions only while the V4.0 CreateCollection keeps their order and count.
            returnval = DataConvertV345.UnityToUnity.V40toV322.Address.CAbbr.MoveCollection(source322, destList, intStartIndex)

            Return returnval
        End Function

        ''' <summary>
        ''' [Static Method] Converter "Convert Item"
        ''' </summary>
        ''' <param name="source">Old Unity</param>
        ''' <param name="dest">New Unity</param>
        ''' <returns>New Unity</returns>
        ''' <remarks>
        ''' The old version is "Device.Address.CAbbr"
        ''' </remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.Address.CAbbr _
                                           , ByRef dest As DataObjectV322.Device.Address.CAbbr) _
                                           As DataObjectV322.Device.Address.CAbbr

            Dim ic = source

            Dim iu As DataObjectV322.Device.Address.CAbbr
            Dim iuv322 As DataObjectV40.Device.Address.CAbbr
            ' Passing Nothing makes the V4.0 object a throwaway intermediate.
            iuv322 = DataConvertV345.UnityToUnity.V23toV40.Address.CAbbr.ConvertItem(ic, Nothing)
            ' The caller's dest is handed only to this final V3.2.2 step.
            iu = DataConvertV345.UnityToUnity.V40toV322.Address.CAbbr.ConvertItem(iuv322, dest)

            Return iu
        End Function

    End Class
End Namespace
