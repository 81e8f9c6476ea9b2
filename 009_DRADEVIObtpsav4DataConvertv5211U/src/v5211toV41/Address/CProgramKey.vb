Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV41.Common

Namespace v5211toV41.Address

    ''' <summary>CProgramKeyデータ変換クラス</summary>
    Public Class CProgramKey

        ''' <summary>
        ''' データコンテナ変換処理(DataContainer→DataObject)
        ''' </summary>
        ''' <param name="sourceList">変換元データコンテナ</param>
        ''' <returns>変換データオブジェクトList</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV5211.Device.Address.CProgramKeyCollection) As DataObjectV41.Device.Address.CProgramKeyCollection

            'Create Result
            Dim dest As New DataObjectV41.Device.Address.CProgramKeyCollection()

            '変換処理
            For Each item As DataObjectV5211.Device.Address.CProgramKey In sourceList
                dest.Add(Convert(item))
            Next

            Return dest

        End Function

        ''' <summary>
        ''' データコンテナ変換処理(DataContainer→DataObject)
        ''' </summary>
        ''' <param name="source">変換元データコンテナ</param>
        ''' <returns>変換データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV5211.Device.Address.CProgramKey) As DataObjectV41.Device.Address.CProgramKey

            'Create Result
            Dim dest As New DataObjectV41.Device.Address.CProgramKey()

            'Set Default Value
            dest.SetDefault(True)

            '変換処理
            Call CTransferByReflection.Transfer(source, CType(dest, Object))

            'EditFlag
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            ' The edit flag is assigned after the reflection transfer, so the mapped v4.1 value is
            ' what is returned regardless of what the transfer wrote.
            Return dest

        End Function

    End Class 'Class CProgramKey

End Namespace
