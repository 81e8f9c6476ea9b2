' Exposes V23-to-V30 conversion of address abbreviation data as a thin layer over the CAbbr
' converter in the V30 data-convert library. Each of the three methods passes its arguments
' through unchanged and returns that library's result, so collection building, copying into an
' existing collection and single-item conversion all behave exactly as the library defines.
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports DataObjectV23Param = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.Parameter
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports DataObjectV30Param = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.Parameter
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30


Namespace V23toV30.Address
    Public Class CAbbr
        ''' <summary>
        ''' CAbbrインスタンスコレクションの作成
        ''' </summary>
        ''' <param name="sourceList">モデルCAbbrインスタンスオブジェクト</param>
        ''' <returns>モデルCAbbrCollectionインスタンスオブジェクト</returns>
        ''' <remarks>モデルCAbbrCollectionインスタンスオブジェクトを作成し、モデルCAbbrインスタンスを追加する</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV23.CAbbrCollection) As DataObjectV30.CAbbrCollection
            ' The new V30 collection is built entirely by the library; nothing is added or
            ' filtered here.
            CreateCollection = DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' CAbbrインスタンスコレクションの移動
        ''' </summary>
        ''' <param name="sourceList">移動元となるCAbbrCollectionインスタンスオブジェクト</param>
        ''' <param name="destList">移動先となるCAbbrCollectionインスタンスオブジェクト</param>
        ''' <param name="intStartIndex">開始インデックス(Integer)</param>
        ''' <returns>終了インデックス(0と1に終了インデックスを返す配列)</returns>
        ''' <remarks>intStartIndex以降にCAbbrコレクションインスタンスを追加する</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV23.CAbbrCollection, _
                                               ByRef destList As DataObjectV30.CAbbrCollection, _
                                                    ByVal intStartIndex As Integer) As Integer
            ' The returned Integer and the placement of items from intStartIndex come from the
            ' library call. destList is forwarded ByRef, so if the library replaces the
            ' collection, the caller sees the replacement.
            MoveCollection = DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' モデルCAbbrインスタンスデータ変換
        ''' </summary>
        ''' <param name="source">変換前モデルCAbbrインスタンスオブジェクト</param>
        ''' <param name="dest">変換後モデルCAbbrインスタンスオブジェクト</param>
        ''' <returns>変換後モデルCAbbrインスタンスオブジェクト</returns>
        ''' <remarks>変換後モデルCAbbrインスタンスオブジェクトのデータを設定する</remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV23.CAbbr, _
                                               ByRef dest As DataObjectV30.CAbbr) As DataObjectV30.CAbbr
            ' dest is ByRef and is forwarded as is, so the library may fill the given object or
            ' substitute a new one, and the caller receives either outcome.
            ConvertItem = DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, dest)
        End Function


    End Class

End Namespace
