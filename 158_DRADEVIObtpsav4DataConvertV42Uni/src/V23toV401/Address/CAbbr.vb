' Exposes V23-to-V401 conversion for address abbreviation entries and collections. Each method
' hands its arguments unchanged to the matching method under
' DataConvertV401.UnityToUnity.V23toV401, which converts in a single step with no V3.0
' intermediate built here.
Namespace V23toV401.Address
    ''' <summary>
    ''' Abbrクラス             </summary>
    ''' <remarks></remarks>
    Public Class CAbbr
        ''' <summary>
        ''' バージョンＵＰ対応
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbrCollection
            ' The result comes entirely from the V401 library's CreateCollection. Nothing is added
            ' or checked on this side.
            Return DataConvertV401.UnityToUnity.V23toV401.Address.CAbbr.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' バージョンＵＰ対応
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' destList is passed by reference along with the start index, and the returned integer
            ' is exactly what the library's MoveCollection reports.
            Return DataConvertV401.UnityToUnity.V23toV401.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' 単一変換         </summary>
        ''' <param name="source">変換元Ａｄｄｒｅｓｓ     </param>
        ''' <param name="dest">変換先Ａｄｄｒｅｓｓ     </param>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbr
            ' source and the ByRef dest are forwarded together, so the library receives the
            ' caller's existing V401 object to work with.
            Return DataConvertV401.UnityToUnity.V23toV401.Address.CAbbr.ConvertItem(source, dest)
        End Function
    End Class
End Namespace
