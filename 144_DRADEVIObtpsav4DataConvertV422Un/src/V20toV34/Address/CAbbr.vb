' Converts version 2.0 address abbreviation data into the version 3.4 forms, both whole
' collections and single entries. Each conversion passes through the V20toV23 and V23toV30
' converters to reach a V30 value, then the V30toV34 converter produces the result. Because each
' stage accepts only its predecessor's type, that order is fixed. The methods keep no state
' between calls. Class and type names are fully qualified since CAbbr appears in several imported
' namespaces.
Option Explicit On 
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.Address
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV34.Address


Namespace V20toV34.Address
    Public Class CAbbr
        ''' <summary>
        ''' 新しい情報のコレクションを作成します.
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>作成したコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection) _
            As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection
            ' This converts sourceList to a V23 collection, then to a V30 collection, and returns
            ' the V34 collection that V30toV34 creates from it.
            Dim tmp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            tmp = _
             DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
               DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))
            Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV34.Address.CAbbr.CreateCollection(tmp)
        End Function


        ''' <summary>
        ''' コレクションに設定します.
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <param name="destList">変換先のコレクション</param>
        ''' <param name="intStartIndex">変換先のコレクションの開始インデックス番号</param>
        ''' <returns>最終的に何番まで設定したかを表すインデックス番号</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection( _
                        ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, _
                        ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection, _
                        ByVal intStartIndex As Integer) As Integer
            ' The two early stages build a fresh V30 collection from all of sourceList, and only
            ' V30toV34 MoveCollection writes into destList, starting at intStartIndex. Its return
            ' value is passed back unchanged.
            Dim tmp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            tmp = _
             DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))
            Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV34.Address.CAbbr.MoveCollection(tmp, destList, intStartIndex)
        End Function


        ''' <summary>
        ''' 情報を移し変えます.
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr
            ' The V23 and V30 destinations are separate Nothing-initialised locals, because dest
            ' has the V34 type and can only be passed to the last stage. The V30 value in tmp is
            ' then converted into dest, and the final stage's result is returned.
            Dim tmp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr = Nothing
            Dim destV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr = Nothing
            tmp = _
             DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, destV23), destV30)
            Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV34.Address.CAbbr.ConvertItem(tmp, dest)
        End Function
    End Class
End Namespace
