' Forwards V23 abbreviated-address data to the V23-to-V30 address converter of the v3 library and
' returns its V30 result. It covers whole collections, chunked collection moves and single items.
' Unlike the V20toV55 classes, there is only one hop and no intermediate object, so each method's
' behaviour, including on Nothing or empty input, is that of the v3 method it calls.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV55.Address

Namespace V23toV30.Address
    ''' <summary>
    ''' Each Shared method passes its arguments unchanged and in the same order to the v3 CAbbr
    ''' method of the same name.
    ''' </summary>
    Public Class CAbbr

        '*---------------------------------------------------------------------------------------------*
        '* Functional classification                                                                   *
        '*     List generation process                                                                 *
        '*                                                                                             *
        '* Arguments                                                                                   *
        '*     [IN]  sourceList  - Original list                                                       *
        '*                                                                                             *
        '* Return value                                                                                *
        '*     List generated                                                                          *
        '*                                                                                             *
        '* Restrictions                                                                                *
        '*     None                                                                                    *
        '*---------------------------------------------------------------------------------------------*
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection) _
                                                                     As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            ' The V30 collection is returned exactly as the v3 CreateCollection produces it.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)

        End Function

        '*---------------------------------------------------------------------------------------------*
        '* Functional classification                                                                   *
        '*     List generation process                                                                 *
        '*                                                                                             *
        '* Arguments                                                                                   *
        '*     [IN]  sourceList    - List before contents change                                       *
        '*     [OUT] destList      - List after contents change                                        *
        '*           Nothing       - when copy source do not exist                                     *
        '*     [IN]  intStartIndex - Get the index to start reading with source list                   *
        '*                                                                                             *
        '* Return value                                                                                *
        '*           0 or more     - Index to read next time                                           *
        '*           -1            - End of reading                                                    *
        '*                                                                                             *
        '* Restrictions                                                                                *
        '*     None                                                                                    *
        '*---------------------------------------------------------------------------------------------*
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' The return value keeps the header's meaning: the next index to read, or -1 when
            ' done. A chunked caller passes 0 first and then each returned index. destList stays
            ' ByRef through this call, so any reassignment by the v3 method reaches the caller's
            ' variable only if that method also declares it ByRef.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)

        End Function

        '*---------------------------------------------------------------------------------------------*
        '* Functional classification                                                                   *
        '*     Convert process                                                                         *
        '*                                                                                             *
        '* Arguments                                                                                   *
        '*     [IN]  obj  - DataObject  - Before change                                                *
        '*     [OUT] obj  - DataObject  - After change                                                 *
        '*           NULL - when copy source do not exist                                              *
        '*                                                                                             *
        '* Return value                                                                                *
        '*     Same as in argument [OUT]                                                               *
        '*                                                                                             *
        '* Restrictions                                                                                *
        '*     None                                                                                    *
        '*---------------------------------------------------------------------------------------------*
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr, _
                                           ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            ' dest is ByRef here and forwarded as is, and the v3 converter's return value is
            ' passed back without change.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, dest)
        End Function

    End Class
End Namespace
