' Forwards V31-to-V32 CAbbr conversions. Each shared method passes its arguments, unchanged and in
' the same order, to the same-named method of
' DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V31toV32.Address.CAbbr and returns that method's
' result as is. The class has no fields, so the calls share no state and need no particular order.
' Any null handling, copying or counting is done by the called class.
Namespace V31toV32.Address

    Public Class CAbbr

        ''' <summary>
        '''             'V32の初期値作成するGroupCollection作成処理
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection

            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V31toV32.Address.CAbbr.CreateCollection(sourceList)

        End Function


        ''' <summary>V31のGroupCollectionをV32のGroupCollectionへ写す("MoveCollection")。</summary>
        ''' <param name="sourceList"></param>V31のCAbbrCollection
        ''' <param name="destList"></param>V32のCAbbrCollection
        ''' <param name="intStartIndex"></param>V31からV32への移行先となるV32.CAbbrCollectionのStartIndex
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2011/01/31 Ⅰ.ユーザーデータ保持の追加</history>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection, _
                             ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection, _
                             ByVal intStartIndex As Integer) As Integer

            ' destList is ByRef here and is passed on as a variable, so a collection that the
            ' called method assigns to it reaches this wrapper's caller when that method also
            ' takes it ByRef. intStartIndex and the Integer result pass through with no range
            ' check.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V31toV32.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)

        End Function


        ''' <summary>V31のCAbbrの値をV32のCAbbrへ写す("MoveItem")。</summary>
        ''' <param name="source"></param>V31のCAbbr
        ''' <param name="dest"></param>V32のCAbbr
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2011/01/31 Ⅰ.ユーザーデータ保持の追加</history>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr, _
                                            ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr) _
                                            As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr

            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V31toV32.Address.CAbbr.ConvertItem(source, dest)

        End Function

    End Class

End Namespace
