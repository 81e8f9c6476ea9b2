' Turns V51 program-key records into V54 ones. The collection overload feeds each source item, in
' order, to the single-item overload and adds the result. Each item is built as a defaulted V54
' object, and its members are filled by reflection from the V51 object. Its edit flag is then
' replaced by the mapped V51 flag.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address
Imports V54 = DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address
Imports Conv = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V51toV54.Common
Imports Transfer = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.CTransferByReflection

Namespace V51toV54.Address
    ''' <summary>
    ''' Converts V51 program keys to V54 by reflection, keeping each record's edit state.
    ''' </summary>
    Public Class CProgramKey
        ''' <summary>
        ''' 短縮No[6136]で複数をまとめてオブジェクト変換するメソッド。
        ''' </summary>
        ''' <param name="sourceList">旧外部コントローラー起動キー[6136]データオブジェクト</param>
        ''' <returns>新外部コントローラー起動キー[7168]データオブジェクト</returns>
        ''' <remarks>要素が1件であっても、必ず複数配列版を呼び出すこと。</remarks>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CProgramKeyCollection
            Dim retCollection As New DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CProgramKeyCollection
            For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CProgramKey In sourceList
                ' One V54 item is produced per V51 item, and output order follows the source
                ' enumeration order.
                retCollection.Add(CProgramKey.Convert(sourceItem))
            Next
            Return retCollection
        End Function

        ''' <summary>
        ''' 短縮No[6136]の単数オブジェクト用
        ''' </summary>
        ''' <param name="source">, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CProgramKeyノンソート版(V51 CProgramKey)</param>
        ''' <returns>ソートコレクション(V54 CProgramKey)</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CProgramKey
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CProgramKey
            dest.SetDefault(True)
            ' Runs after SetDefault, so whatever the reflection copy fills overwrites the
            ' defaults. The edit flag assignment below comes after it, so that flag wins over
            ' anything copied here.
            Transfer.Transfer(source, CObj(dest))
            'EditFlag：DataObjectのCoomonプロパティを使用
            dest.EditFlag = Conv.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class
End Namespace
