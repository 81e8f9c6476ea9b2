' Converts V53 abbreviation data to V23 in two hops: first the DataConvertV72 V53-to-V30
' converter, then the DataConvertV30 V30-to-V23 converter. Creating a collection, moving into an
' existing collection and converting a single item all use this path, with no field mapping of
' their own.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V53toV23.Address

    ''' <summary>
    ''' 略表データをV53->V23変換
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

#Region "Collectionを取得"

        ''' <summary>
        ''' 略表コレクション作成(DataObject<V53>)
        ''' </summary>
        ''' <param name="sourceList">略表コレクション</param>
        ''' <returns>略表コレクション</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObjectV23.Device.Address.CAbbrCollection

            Dim abbrsV23 As DataObjectV23.Device.Address.CAbbrCollection

            ' The V53 list is first turned into a V30 collection, which is then converted to the
            ' V23 collection returned.
            abbrsV23 = DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(DataConvertV72.UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(sourceList))

            Return abbrsV23

        End Function

        ''' <summary>
        ''' 略表コレクション作成(DataObject<V53>用)
        ''' </summary>
        ''' <param name="sourceList">略表コレクション</param>
        ''' <param name="destList">略表コレクション</param>
        ''' <param name="intStartIndex">CAbbrListCollectionのインデックスから0からカウント開始</param>
        ''' <returns>追加した件数</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection, ByRef destList As DataObjectV23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            ' Only the second stage moves items into destList at intStartIndex. The V53 list is
            ' first turned into a V30 collection, and the count returned is whatever the
            ' V30-to-V23 move reports.
            Return DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection( _
                       DataConvertV72.UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)

        End Function
#End Region

#Region "Itemを変換"

        ''' <summary>
        ''' 略表(DataObject<V53>用)変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV53.Device.Address.CAbbr, ByRef dest As DataObjectV23.Device.Address.CAbbr) As DataObjectV23.Device.Address.CAbbr

            Dim V30Data As DataObjectV30.Device.Address.CAbbr

            ' Passing Nothing as destination gives the V30 stage no caller object to write to.
            V30Data = DataConvertV72.UnityToUnity.V53toV30.Address.CAbbr.ConvertItem(source, Nothing)

            ' dest is handed only to the V30-to-V23 stage, and that stage's result is returned.
            Return DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(V30Data, dest)

        End Function

#End Region

    End Class
End Namespace
