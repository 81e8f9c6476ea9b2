' Converts abbreviated address data from v2.3 to v5.3 in two stages. First the v3 library turns
' v2.3 into v3.0, then the local V30toV53 converter turns that result into v5.3. The v3.0 objects
' exist only as intermediates.
Namespace V23toV53.Address

    Public Class CAbbr

#Region "Collection"
        Public Shared Function CreateCollection( _
            ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection) As v4.DataObjectV53.Device.Address.CAbbrCollection
            Return V30toV53.Address.CAbbr.CreateCollection( _
                    v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection, _
                    ByRef destList As v4.DataObjectV53.Device.Address.CAbbrCollection, _
                    ByVal intStartIndex As Integer) As Integer
            ' The whole source list is first converted into an intermediate v3.0 collection before
            ' anything is moved into destList.
            Return V30toV53.Address.CAbbr.MoveCollection( _
                    v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
        End Function
#End Region

#Region "Item"
        ''' <summary>
        ''' CAbbrの設定
        ''' </summary>
        ''' <param name="source">Ver2.3</param>
        ''' <param name="dest">Ver5.3</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.Address.CAbbr, _
                    ByRef dest As v4.DataObjectV53.Device.Address.CAbbr) As v4.DataObjectV53.Device.Address.CAbbr
            ' Nothing is passed as the v3.0 destination, so the first stage has no caller object
            ' to fill. Only dest receives the final v5.3 result.
            Return V30toV53.Address.CAbbr.ConvertItem( _
                    v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, Nothing), dest)
        End Function
#End Region

    End Class
End Namespace
