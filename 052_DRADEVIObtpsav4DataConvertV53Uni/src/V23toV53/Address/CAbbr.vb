' Converts V23 address-book preset entries to V53 in two stages: first through the V23toV30
' converter, then through the V30toV53 converter, so no field is mapped here directly. Each method
' builds a complete V30 intermediate from its V23 input. It then passes that intermediate to the
' V30toV53 method of the same name, together with the caller's destination or start index. No
' state is kept between calls, so any change to how V53 fields are filled belongs in the V30toV53
' stage.
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports V23Object = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports V30Object = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports V53Object = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports V30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30

Namespace V23toV53.Address
    ''' <summary>
    ''' デバイス用変換クラスV23->V53 相手先プリセット変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr
        ''' <summary>
        ''' 静的コンストラクタ。クラスのインスタンスを生成せず共通のメソッドから呼び出せる。
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As V23Object.CAbbrCollection) As V53Object.CAbbrCollection
            ' 戻り値の生成
            Dim result As V53Object.CAbbrCollection = V30toV53.Address.CAbbr.CreateCollection(V30.Address.CAbbr.CreateCollection(sourceList))

            ' 戻り値の設定
            Return result

        End Function

        ''' <summary>
        ''' List要素のデータコピー.List要素をコピーして追加する
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As V23Object.CAbbrCollection _
                                                 , ByRef destList As V53Object.CAbbrCollection _
                                                 , ByVal intStartIndex As Integer) As Integer
            ' 移動する件数を取得
            Dim intCnt As Integer = 0

            ' データコンバート
            Dim sourceObjectV3 As V30Object.CAbbrCollection
            ' The whole V23 list is converted to V30 before anything is moved, so the start index
            ' plays no part in this first stage.
            sourceObjectV3 = V30.Address.CAbbr.CreateCollection(sourceList)

            ' The start index and the destination list reach only the V30toV53 move, and the count
            ' it returns is passed back to the caller unchanged.
            intCnt = V30toV53.Address.CAbbr.MoveCollection(sourceObjectV3, destList, intStartIndex)

            ' 戻り値の設定
            Return intCnt

        End Function

        ''' <summary>
        ''' 指定された要素のデータコピー
        ''' 作成と設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V23Object.CAbbr, ByRef dest As V53Object.CAbbr) As V53Object.CAbbr
            ' v3に一旦変換
            Dim sourceV23 As V23Object.CAbbr = source
            Dim destV3 As V30Object.CAbbr = Nothing
            ' destV3 starts as Nothing, and the V30 object returned by the first stage becomes the
            ' intermediate. The caller's dest is never given to the V23toV30 stage.
            destV3 = V30.Address.CAbbr.ConvertItem(sourceV23, destV3)

            ' V30toV53で行う
            Return V30toV53.Address.CAbbr.ConvertItem(destV3, dest)

        End Function


    End Class
End Namespace
