' Converts V2.0 address abbreviation data to V3.22 in three hops: V2.0 to V2.3, V2.3 up to V4.0,
' then V4.0 down to V3.22. A separate converter class handles each hop. V4.0 serves as the pivot
' format, because the converter that produces V3.22 here takes V4.0 objects. The class is
' stateless, and each method returns the last hop's result.
Namespace V20toV322.Address
Public Class CAbbr
#Region "Public Method"
    ''' <summary>
    ''' V2.0コレクションからV3.22へ変換する
    ''' </summary>
    ''' <param name="sourceList">V2.0コレクション</param>
    ''' <returns>V3.22コレクション</returns>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.Address.CAbbrCollection) As v4.DataObjectV322.Device.Address.CAbbrCollection
        ' destV30 is declared with the V3.22 type despite its name; destV40 and destV23 are
        ' temporaries that only carry data between hops.
        Dim destV30 As v4.DataObjectV322.Device.Address.CAbbrCollection
        Dim destV40 As v4.DataObjectV40.Device.Address.CAbbrCollection
        Dim destV23 As v2.DataObjectV23.Device.Address.CAbbrCollection

        destV23 = v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)

        destV40 = v4.DataConvertV34.UnityToUnity.V23toV40.Address.CAbbr.CreateCollection(destV23)

        destV30 = v4.DataConvertV34.UnityToUnity.V40toV322.Address.CAbbr.CreateCollection(destV40)

        Return destV30
    End Function


    ''' <summary>
    ''' V2.0コレクションからV3.22へデータをコピーする
    ''' </summary>
    ''' <param name="sourceList">V2.0コレクション</param>
    ''' <param name="destList">V3.22コレクション</param>
    ''' <param name="intStartIndex">コピー先のstartIndex</param>
    ''' <returns>コピー先indexの終了</returns>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.Address.CAbbrCollection, _
                                                    ByRef destList As v4.DataObjectV322.Device.Address.CAbbrCollection, _
                                                    ByVal intStartIndex As Integer) As Integer

        ' destList30 holds the V4.0 collection, not a V3.0 one. The first two hops build fresh
        ' collections with CreateCollection, and only the last hop writes into the caller's
        ' destList from intStartIndex.
        Dim destList30 As v4.DataObjectV40.Device.Address.CAbbrCollection
        Dim sourceList23 As v2.DataObjectV23.Device.Address.CAbbrCollection
        Dim intReturn As Integer

        sourceList23 = v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)

        destList30 = v4.DataConvertV34.UnityToUnity.V23toV40.Address.CAbbr.CreateCollection(sourceList23)

        ' The end index reported by the V40toV322 MoveCollection is returned unchanged.
        intReturn = v4.DataConvertV34.UnityToUnity.V40toV322.Address.CAbbr.MoveCollection(destList30, destList, intStartIndex)

        Return intReturn

    End Function


    ''' <summary>
    ''' V2.0データオブジェクトからV3.22へデータをコピーする
    ''' </summary>
    ''' <param name="source">V2.0データオブジェクト</param>
    ''' <param name="dest">V3.22データオブジェクト</param>
    Public Overloads Shared Function ConvertItem(ByVal source As v2.DataObject.Device.Address.CAbbr, _
                                                 ByRef dest As v4.DataObjectV322.Device.Address.CAbbr) _
                                                 As v4.DataObjectV322.Device.Address.CAbbr

        ' objDataObjectV30 holds the V3.22 result. Both intermediate hops get Nothing as
        ' destination, so the caller's dest is handed only to the final hop.
        Dim objDataObjectV30 As v4.DataObjectV322.Device.Address.CAbbr
        Dim objDataObjectV40 As v4.DataObjectV40.Device.Address.CAbbr
        Dim objDataObjectV23 As v2.DataObjectV23.Device.Address.CAbbr

        objDataObjectV23 = v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing)

        objDataObjectV40 = v4.DataConvertV34.UnityToUnity.V23toV40.Address.CAbbr.ConvertItem(objDataObjectV23, Nothing)

        objDataObjectV30 = v4.DataConvertV34.UnityToUnity.V40toV322.Address.CAbbr.ConvertItem(objDataObjectV40, dest)

        Return objDataObjectV30

    End Function


#End Region
End Class
End Namespace
