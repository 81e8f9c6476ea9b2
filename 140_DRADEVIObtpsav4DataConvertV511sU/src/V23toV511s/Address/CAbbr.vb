' Converts V23 CAbbr data to V511s in two steps. First the KoConv30 library turns each V23 object
' into its V30 form, and then the KoConv511s library converts that V30 result to V511s. The V30
' objects live only as locals and never reach the caller. Collections are handled the same way,
' with the whole source converted to V30 before anything is moved into the caller's V511s list.
Imports KoObj23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports KoObj30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports KoConv30 = DRADEVIO.bt.psa.v3.DataConvertV30
Imports KoObj511s = DRADEVIO.bt.psa.v4.DataObjectV511s
Imports KoConv511s = DRADEVIO.bt.psa.v4.DataConvertV511s

Namespace V23toV511s.Address
    ''' <summary>
    ''' 名称：宛先帳票変換クラス<br/>
    ''' 機能：宛先帳票に関する変換を行う<br/>
    ''' 備考：<br/>
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr
        ''' <summary>
        ''' 機能：宛先帳票集合DeviceV23->DeviceV511sへの変換
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換先(DeviceV511sのコレクション)</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection) As KoObj511s.Device.Address.CAbbrCollection
            'V23->V30への変換を行う
            Dim work As KoObj30.Device.Address.CAbbrCollection = KoConv30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)

            'V30->V511sへの変換を行う
            Dim dest As KoObj511s.Device.Address.CAbbrCollection = KoConv511s.UnityToUnity.V30toV511s.Address.CAbbr.CreateCollection(work)

            ' The V30 collection is dropped here; only the V511s collection built from it reaches
            ' the caller.
            Return dest
        End Function
        ''' <summary>
        ''' 機能：宛先帳票集合DeviceV23->DeviceV511sへの変換
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <param name="destList">変換先(DeviceV511sのコレクション)</param>
        ''' <param name="intStartIndex">変換開始位置</param>
        ''' <returns>変換したデータ件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, _
                                              ByRef destList As KoObj511s.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            'V23->V30への変換を行う
            Dim work As KoObj30.Device.Address.CAbbrCollection = KoConv30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)

            'V30->V511sへの変換を行う
            Dim lngTemp As Integer = KoConv511s.UnityToUnity.V30toV511s.Address.CAbbr.MoveCollection(work, _
                                                                                                 destList, intStartIndex)

            ' The whole sourceList has already been converted to V30 before the move, whatever
            ' intStartIndex is, and the count returned is the second stage's.
            Return lngTemp
        End Function

        ''' <summary>
        ''' 機能：宛先帳票項目DeviceV23->DeviceV511sへの変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先（DeviceV511sの宛先帳票項目）</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As KoObj23.Device.Address.CAbbr _
                                        , ByRef dest As KoObj511s.Device.Address.CAbbr _
                                        ) As KoObj511s.Device.Address.CAbbr

            Dim objSource As KoObj23.Device.Address.CAbbr = source
            ' Nothing is given as the V30 destination, so the intermediate object comes only from
            ' what the V23-to-V30 converter returns.
            Dim dest2 As KoObj30.Device.Address.CAbbr = KoConv30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(objSource, Nothing)

            ' The caller's dest is used only in this second stage, where the V30 result is
            ' converted into V511s.
            Dim destV511s As KoObj511s.Device.Address.CAbbr = KoConv511s.UnityToUnity.V30toV511s.Address.CAbbr.ConvertItem(dest2, dest)

            Return destV511s
        End Function
    End Class

End Namespace
