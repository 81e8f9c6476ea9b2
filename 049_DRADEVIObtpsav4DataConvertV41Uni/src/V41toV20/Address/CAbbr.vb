' Converts address abbreviation data from 4.1 objects down to 2.0 objects by chaining three
' one-step converters: 4.1 to 3.0, then 3.0 to 2.3, then 2.3 to 2.0. Each method here only wires
' these stages together, and the field mapping lives in the stage classes.
Namespace V41toV20.Address
    Public Class CAbbr

        ''' <summary>
        ''' 型変換対象リストから型変換先リストを返します。
        ''' </summary>
        ''' <param name="sourceList">型変換対象リスト</param>
        ''' <returns>型変換先リスト</returns>
        ''' <remarks></remarks>
        ''' <history>2011/06/28 新規作成</history>
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV41.Device.Address.CAbbrCollection) As v2.DataObject.Device.Address.CAbbrCollection

            Dim destlist As v2.DataObject.Device.Address.CAbbrCollection

            ' The 3.0 list is built and immediately consumed by the 3.0-to-2.3 stage, so only the
            ' 2.3 list is kept for the last stage.
            Dim itmV23 = v4.DataConvertV41.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(v4.DataConvertV41.UnityToUnity.V41toV30.Address.CAbbr.CreateCollection(sourceList))

            destlist = v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(itmV23)

            Return destlist
        End Function

        ''' <summary>
        ''' 型変換対象リストの内容を、型変換先リストに上書きます。
        ''' </summary>
        ''' <param name="sourceList">型変換対象リスト</param>
        ''' <param name="destList">型変換先リスト</param>
        ''' <param name="intStartIndex">上書き開始インデックス</param>
        ''' <returns>次に使用可能なインデックス</returns>
        ''' <remarks>
        ''' 上書きをする際、以下の条件のとき上書きを実施します。
        ''' 型変換対象リストにてEditFlag.Updateのデータは、型変換先リストのインデックスに一致するEditFlag.Enableもしくは、 
        ''' EditFlag.Deleteのデータに対し、内容を上書きします。
        ''' </remarks>
        ''' <history>2011/07/05 新規作成</history>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV41.Device.Address.CAbbrCollection, ByRef destList As v2.DataObject.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' The whole source list is first converted to 2.3. The overwrite rules and the
            ' returned value then come entirely from the 2.3-to-2.0 MoveCollection.
            Dim listV23 = v4.DataConvertV41.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(v4.DataConvertV41.UnityToUnity.V41toV30.Address.CAbbr.CreateCollection(sourceList))
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(listV23, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' データ項目変換します。
        ''' </summary>
        ''' <param name="source">バージョン4.1のCAbbr型のデータ</param>
        ''' <param name="dest">バージョン2.0のCAbbr型のデータ</param>
        ''' <returns>バージョン2.0のCAbbr型のデータ</returns>
        ''' <remarks></remarks>
        ''' <history>2011/07/05 新規作成</history>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV41.Device.Address.CAbbr, ByRef dest As v2.DataObject.Device.Address.CAbbr) As v2.DataObject.Device.Address.CAbbr
            Dim itmV41 = source
            ' The intermediate targets start as Nothing, so each middle stage builds its own
            ' object. Only the last stage receives the caller's dest.
            Dim otmV30 As v3.DataObjectV30.Device.Address.CAbbr = Nothing
            Dim itmV30 = v4.DataConvertV41.UnityToUnity.V41toV30.Address.CAbbr.ConvertItem(itmV41, otmV30)
            Dim otmV23 As v2.DataObjectV23.Device.Address.CAbbr = Nothing
            Dim itmV23 = v4.DataConvertV41.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(itmV30, otmV23)

            Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(itmV23, dest)
        End Function
    End Class
End Namespace
