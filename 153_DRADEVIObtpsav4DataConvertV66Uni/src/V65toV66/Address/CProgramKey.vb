' Converts V65 program-key entries into V66 objects one for one; the collection overload calls the
' item overload for each entry in source order. Each item starts from a defaulted V66 object,
' receives its matching properties through CTransferByReflection, and gets its edit flag mapped by
' CCommon.GetEditFlag.
Imports DataObject = DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports DataConvert = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V65toV66

Namespace V65toV66.Address
    ''' <summary>
    ''' プログラムキーデータを定義するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CProgramKey
        ''' <summary>
        ''' プログラムキーデータのコレクションを変換します
        ''' </summary>
        ''' <param name="sourceList">変換元のプログラムキーデータのコレクションを格納したフォーム</param>
        ''' <returns>変換されたプログラムキーデータのコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObject.Address.CProgramKeyCollection) _
            As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CProgramKeyCollection
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CProgramKeyCollection

            For Each sourceItem As DataObject.Address.CProgramKey In sourceList
                destList.Add(Convert(sourceItem))
            Next

            Return destList

        End Function

        ''' <summary>
        ''' プログラムキーデータを変換します
        ''' </summary>
        ''' <param name="source">変換元のプログラムキーデータを格納したオブジェクト</param>
        ''' <returns>変換されたプログラムキーデータをフォームごと返す</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObject.Address.CProgramKey) _
            As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CProgramKey
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CProgramKey

            ' Defaults come first, so properties the reflection copy does not set keep their
            ' default values.
            dest.SetDefault(True)

            CTransferByReflection.Transfer(source, CType(dest, Object))

            ' Assigned after the transfer, so the mapped flag is the value that remains.
            dest.EditFlag = DataConvert.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class
End Namespace
