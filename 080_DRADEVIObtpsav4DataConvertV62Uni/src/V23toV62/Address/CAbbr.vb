' Converts CAbbr address entries, both whole collections and single items, from the V23 object
' model to V62. Each method runs the V23-to-V30 converter and hands its V30 result to the
' V30-to-V62 converter. Every call makes its own temporary V30 object and keeps no state.
Namespace V23toV62.Address
    '/*----------------------------------------------------------------------------*/
    '/* FILE NAME   : CAbbr.vb                                                     */
    '/*                                                               .NET 2010/11/03*/
    '/* DESCRIPTION :                                                              */
    '/*  機 能 : 短縮宛先 設定の変換                                               */
    '/*----------------------------------------------------------------------------*/
    Public Class CAbbr
        ''' <summary>
        ''' The V30 collection is built inline as the argument and passed straight on, never stored.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbrCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV62.Address.CAbbr.CreateCollection(
                    DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList))
        End Function
        ''' <summary>
        ''' Converts the whole source into a new V30 collection, then lets the V30-to-V62 stage move
        ''' it into destList from intStartIndex. The Integer result and any replacement of destList
        ''' (it is ByRef) come from that stage.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection,
                                ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbrCollection,
                                ByVal intStartIndex As Integer) As Integer

            Dim _v30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            _v30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV62.Address.CAbbr.MoveCollection(_v30, destList, intStartIndex)

        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr,
                             ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbr

            Dim _v30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            ' Nothing is passed as the V30 destination, so the only V30 item used is the one this
            ' call returns.
            _v30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV62.Address.CAbbr.ConvertItem(_v30, dest)

        End Function


    End Class

End Namespace
