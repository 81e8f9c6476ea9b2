' Converts V72 program key entries into V611 ones. The collection overload converts each item
' through the single-entry overload in order, and that overload fills a defaulted object by
' reflection and then derives the edit flag.
Namespace V72toV611.Address

    ''' <summary>
    ''' プログラムキー用コンバータ
    ''' </summary>
    Public Class CProgramKey
        ''' <summary>
        ''' テーブルデータオブジェクトを生成(移行)
        ''' </summary>
        ''' <param name="sourceList">移行元テーブルデータオブジェクト</param>
        ''' <returns>テーブルデータオブジェクト</returns>
        Public Shared Function Convert(ByVal sourceList As DataObjectV72.Device.Address.CProgramKeyCollection) _
         As DataObjectV611.Device.Address.CProgramKeyCollection
            Dim destList As New DataObjectV611.Device.Address.CProgramKeyCollection
            For Each item As DataObjectV72.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(item))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' データオブジェクトを作成(移行)
        ''' </summary>
        ''' <param name="source">移行元データオブジェクト</param>
        ''' <returns>データオブジェクト</returns>
        Public Shared Function Convert(ByVal source As DataObjectV72.Device.Address.CProgramKey) As DataObjectV611.Device.Address.CProgramKey
            Dim obj As Object
            Dim dest As New DataObjectV611.Device.Address.CProgramKey
            ' SetDefault runs before the transfer, so any member the transfer does not set keeps
            ' its default value.
            dest.SetDefault(True)
            obj = dest
            CTransferByReflection.Transfer(source, obj)
            ' This is set after the transfer, so the derived flag overrides whatever the transfer
            ' wrote to EditFlag.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class

End Namespace
