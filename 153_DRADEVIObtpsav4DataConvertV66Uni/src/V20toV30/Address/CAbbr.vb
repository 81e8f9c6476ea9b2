' Converts CAbbr data from V20 to V30 in two hops. The V20 object or collection is first turned
' into V23 form by v2.DataConvertV23.UnityToUnity.V20toV23. That V23 result is then handed to
' DataConvertV66.UnityToUnity.V23toV30, whose result is returned unchanged. No conversion logic
' lives here, so V20 input behaves exactly as the two called converters do in sequence.
Namespace V20toV30.Address
    Public Class CAbbr

#Region "短縮の配列(V20)をコレクションに変換"
        ''' <summary>
        ''' 短縮の配列(V20)をコレクションに変換
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection
            ' The inner call builds a V23 collection, which the outer call turns into the V30
            ' collection that is returned.
            Return DataConvertV66.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))
        End Function
#End Region

#Region "短縮コレクション(V20)をコレクションに変換"
        ''' <summary>
        ''' 短縮コレクション(V20)をコレクションに変換
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.Address.CAbbrCollection, ByRef destList As v3.DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim objSource As v2.DataObjectV23.Device.Address.CAbbrCollection = v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)
            ' intStartIndex and destList pass straight through. Because destList is ByRef, the
            ' V23toV30 MoveCollection may fill or replace the caller's collection, and its integer
            ' result is returned as is.
            Return DataConvertV66.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(objSource, destList, intStartIndex)
        End Function
#End Region

#Region "短縮の要素をV20からV30に変換"
        ''' <summary>
        ''' 短縮の要素をV20からV30に変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As v2.DataObject.Device.Address.CAbbr, ByRef dest As v3.DataObjectV30.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr
            ' V20 to V23 
            Dim oSource As v2.DataObject.Device.Address.CAbbr = source
            ' The V23 holder starts as Nothing, and only the return value of the V20toV23
            ' ConvertItem is kept. The next step therefore depends on that method returning the
            ' converted object.
            Dim oOutdataV23 As v2.DataObjectV23.Device.Address.CAbbr = Nothing
            oOutdataV23 = v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(oSource, oOutdataV23)
            Return DataConvertV66.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(oOutdataV23, dest)
        End Function
#End Region

    End Class
End Namespace
