' Converts address-book abbreviation objects and their collections from V34 to V23 by chaining two
' converters: V34 to V30, then V30 to V23. The chain stops at V23, so the results are V23 data
' objects rather than V20 ones. The class keeps no state, and each method builds its V30
' intermediate inside the call.
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataConvertV345

Namespace V34toV23.Address
    ''' <summary>
    ''' 三世代のAbbrオブジェクトコレクションを二世代のAbbrオブジェクトコレクションに変換する
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

        ''' <summary>
        ''' CAbbrオブジェクトのコレクションを生成する
        ''' </summary>
        ''' <param name="sourceList">三世代のAbbrオブジェクトのコレクション</param>
        ''' <returns>二世代のAbbrオブジェクトのコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.Address.CAbbrCollection) As v2.DataObjectV23.Device.Address.CAbbrCollection
            ' The V30 collection is fully built first and then converted as a whole into a new V23
            ' collection.
            Return V30toV23.Address.CAbbr.CreateCollection(UnityToUnity.V34toV30.Address.CAbbr.CreateCollection(sourceList))

        End Function

        ''' <summary>
        ''' コレクション移動用コンバート関数
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="destList">変換先コレクション</param>
        ''' <param name="intStartIndex">変換先コレクションのインデックスを指定</param>
        ''' <returns>変換先コレクションの最後のインデックス＋１を返す。NGの場合は－１を返す</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV34.Device.Address.CAbbrCollection, _
                                              ByRef destList As v2.DataObjectV23.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' Only the V30-to-V23 stage touches destList. Whatever index result it gives is
            ' returned unchanged.
            Return V30toV23.Address.CAbbr.MoveCollection(UnityToUnity.V34toV30.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' 三世代のAbbrオブジェクトを二世代目のAbbrオブジェクトに変換する
        ''' </summary>
        ''' <param name="source">三世代のAbbrオブジェクト</param>
        ''' <param name="dest">二世代のAbbrオブジェクト</param>
        ''' <returns>二世代のAbbrオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.Address.CAbbr, _
                                           ByRef dest As v2.DataObjectV23.Device.Address.CAbbr) _
                                              As v2.DataObjectV23.Device.Address.CAbbr
            ' Starts as Nothing, so the first stage gets no caller-supplied V30 object. The chain
            ' continues with that stage's returned value.
            Dim v30obj As v3.DataObjectV30.Device.Address.CAbbr = Nothing
            ' The caller's dest goes only to the V30-to-V23 stage.
            Return V30toV23.Address.CAbbr.ConvertItem(UnityToUnity.V34toV30.Address.CAbbr.ConvertItem(source, v30obj), dest)
        End Function
    End Class
End Namespace
