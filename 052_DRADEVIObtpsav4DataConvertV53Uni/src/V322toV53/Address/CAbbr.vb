' Converts the v3.2.2 abbreviation collection into a new V5.3 collection. CreateCollection walks
' the source in order and hands each item to ConvertItem, which builds a fresh V5.3 item. Only the
' edit flag, mapped through CCommon.GetEditFlag, and the number are carried over.
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address

Namespace V322toV53.Address
    ''' <summary>
    ''' 略称情報をv3.2.2からV5.3に変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr
        Inherits System.MarshalByRefObject

        ''' <summary>
        ''' v3.2.2の略称情報コレクションをV5.3に変換し、新しいコレクションを生成して返す
        ''' </summary>
        ''' <param name="objCollection">変換元のコレクション</param>
        ''' <returns>変換後コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal objCollection As DataObjectV322.Device.Address.CAbbrCollection) As CAbbrCollection

            ' Items keep their source order, and an empty source yields an empty collection.
            Dim newCollection As New CAbbrCollection
            For Each item As DataObjectV322.Device.Address.CAbbr In objCollection
                newCollection.Add(ConvertItem(item))
            Next
            Return newCollection
        End Function

        ''' <summary>
        ''' v3.2.2の略称情報をV5.3に変換する
        ''' </summary>
        ''' <param name="source">変換元インスタンス</param>
        ''' <returns>変換後インスタンス</returns>
        ''' <remarks></remarks>
        Private Shared Function ConvertItem(ByVal source As DataObjectV322.Device.Address.CAbbr) As DataObjectV53.Device.Address.CAbbr
            Dim dest As New DataObjectV53.Device.Address.CAbbr

            Try
                ' オブジェクトのコピー
                dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                dest.AbbrNo = source.AbbrNo
                ' v3.2.2にAbbr.Nameは存在しない

            Catch ex As Exception
                ' Rethrows with the original stack trace, so a failing flag mapping or copy
                ' reaches the caller unchanged.
                Throw
            End Try

            Return dest
        End Function

    End Class
End Namespace
