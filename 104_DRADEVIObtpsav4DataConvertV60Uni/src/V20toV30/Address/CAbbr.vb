' Converts speed-dial (abbreviated address) data from the V2.0 object model to the V3.0 model in
' two stages. The V20toV23 converter produces V2.3 objects first, and the V23toV30 converter then
' turns those into V3.0 objects. CreateCollection and MoveCollection chain the two stages for
' whole lists. ConvertItem does the same for one entry, passing Nothing as the destination of the
' first stage so that stage supplies the intermediate V2.3 object. The caller's dest is then
' handed to the second stage.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V20toV30.Address
    ' 機能：短縮設定ハードディスク上を、V2.0型からV3.0型へ変換するクラス
    ''' <summary>
    ''' 短縮設定ハードディスク上を、V2.0型からV3.0型へ変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr


        ' 機能：V2.0オブジェクトのリストをV3.0のリストオブジェクトにして返す
        '
        ' 返値：V3.0リストオブジェクト
        '
        ' 機能説明：V2.0のリストをV2.3のリストへ変換し、
        '          さらにV3.0のリストへ変換して返す
        ''' <summary>
        ''' V3.0のCAbbrオブジェクトのコレクションを生成して返します。
        ''' </summary>
        ''' <param name="sourceList">V2.0のCAbbrオブジェクトのコレクション</param>
        ''' <returns>V3.0のCAbbrオブジェクトのコレクション</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObject.Device.Address.CAbbrCollection) _
            As DataObjectV30.Device.Address.CAbbrCollection

            ' The inner call runs first, so the V2.3 collection exists before the V3.0 conversion
            ' starts. The result is whatever collection the second stage returns.
            Return (DataConvertV60.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
                        DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)))
        End Function


        ' 機能：V2.0のリストをV3.0のリストへ移動する
        '
        ' 返値：処理ステータス
        '
        ' 機能説明：V2.0のリストをV2.3のリストへ変換し、
        '          V3.0のリストへ移動する
        ''' <summary>
        ''' V2.0で取得されたCAbbrのコレクションを、V3.0のコレクションへ変換します。
        ''' </summary>
        ''' <param name="sourceList">変換元(V2.0)のCAbbrのコレクション</param>
        ''' <param name="destList">変換先(V3.0)のCAbbrのコレクション</param>
        ''' <param name="intStartIndex">移動を開始するインデックス</param>
        ''' <returns>処理ステータス</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObject.Device.Address.CAbbrCollection, _
                                              ByRef destList As DataObjectV30.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' The intermediate V2.3 list is built from the entire source list, whatever
            ' intStartIndex is.
            Dim objTempList As DataObjectV23.Device.Address.CAbbrCollection = DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)

            ' The destination list, the start index and the returned status all come straight from
            ' the V2.3-to-V3.0 stage, and destList is forwarded by reference.
            Return (DataConvertV60.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(objTempList, destList, intStartIndex))
        End Function


        ' 機能：V2.0オブジェクトをV3.0オブジェクトにして返す
        '
        ' 返値：V3.0単一オブジェクト
        '
        ' 機能説明：V2.0オブジェクトをV2.3オブジェクトへ変換し、
        '          さらにV3.0オブジェクトへ変換して返す
        ''' <summary>
        ''' CAbbrオブジェクトを変換します。
        ''' </summary>
        ''' <param name="source">変換元CAbbrオブジェクト</param>
        ''' <param name="dest">変換先CAbbrオブジェクト</param>
        ''' <returns>変換先CAbbrオブジェクト</returns>
        Public Shared Function ConvertItem(ByVal source As DataObject.Device.Address.CAbbr, _
                                     ByRef dest As DataObjectV30.Device.Address.CAbbr) _
                                            As DataObjectV30.Device.Address.CAbbr

            ' V2.3オブジェクトを作成し、データをコピー
            Dim objWork As DataObjectV23.Device.Address.CAbbr = _
                        DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing)
            ' その後オブジェクトをコピー
            ' 最後にオブジェクトを返す
            Return (DataConvertV60.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(objWork, dest))
        End Function
    End Class
End Namespace
