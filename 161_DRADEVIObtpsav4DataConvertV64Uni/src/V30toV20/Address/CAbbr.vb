' Converts V30 CAbbr address data, both collections and single entries, down to the V20 object
' model in two steps. DataConvertV64's V30toV23 CAbbr converter makes a V23 intermediate, and
' DataConvertV23's V23toV20 CAbbr converter turns it into the returned V20 object. The V23 object
' lives only in a local, so the functions share no state.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address

Namespace V30toV20.Address
    ''' <summary>
    ''' 短縮宛先 Unityデータ 変換クラス群
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

#Region "CAbbrCollection"
        ''' <summary>
        ''' CAbbrCollection
        ''' </summary>
        ''' <param name="sourceList">変換元データ</param>
        ''' <returns>変換後データ</returns>
        Public Shared Function CreateCollection _
        ( _
            ByVal sourceList As DataObjectV30.Device.Address.CAbbrCollection _
        ) As CAbbrCollection
            ' The V23 collection is passed on as is, whether empty or Nothing.
            Dim destCollection As DataObjectV23.Device.Address.CAbbrCollection = _
            DataConvertV64.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)

            Return DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(destCollection)
        End Function

        Public Shared Function MoveCollection _
        ( _
            ByVal sourceList As DataObjectV30.Device.Address.CAbbrCollection, _
            ByRef destList As CAbbrCollection, _
            ByVal intStartIndex As Integer _
        ) As Integer
            ' The intermediate is built with CreateCollection, not MoveCollection, so destList and
            ' intStartIndex reach only the V20 stage, unchanged.
            Dim tmpCollection As DataObjectV23.Device.Address.CAbbrCollection = _
            DataConvertV64.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)

            Return DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(tmpCollection, destList, intStartIndex)
        End Function

#End Region

#Region "CAbbr"
        ''' <summary>
        ''' CAbbr
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換後</returns>
        Public Shared Function ConvertItem _
        ( _
            ByVal source As DataObjectV30.Device.Address.CAbbr, _
            ByRef dest As DataObject.Device.Address.CAbbr _
        ) As DataObject.Device.Address.CAbbr
            ' Nothing as target lets the V23 stage create its own object; the caller's ByRef dest
            ' goes only to the V20 stage, so a replacement made there can reach the caller.
            Dim tmpData As DataObjectV23.Device.Address.CAbbr = _
            DataConvertV64.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(source, Nothing)

            Return DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(tmpData, dest)
        End Function

#End Region

    End Class

End Namespace
