' Converts V20 address abbreviation data into V53 objects by nesting the V20→V23, V23→V30 and
' V30→V53 converters, each consuming the previous stage's result. The class has no state. This
' Imports line makes the unqualified CAbbrCollection in the signatures below mean the V53
' collection. It does not let the bare name CAbbr mean the V53 type, because inside this class
' that name resolves to the class itself.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address

Namespace V20toV53.Address
    ''' <summary>
    ''' Temp class convert from V20 to V53
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr
        ''' <summary>
        ''' 抄い型から抄いオブジェクトの変換処理
        ''' </summary>
        ''' <param name="sourceList">atoq の略語リスト</param>
        ''' <returns>DRADEVIO.bt.psa.v4.DataObjectV53.CAbbrCollection </returns>
        ''' <remarks>新規追加</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection) As CAbbrCollection
            ' Every stage builds a fresh collection from the previous one, so the returned V53
            ' list is the product of all three steps.
            Return DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V30toV53.Address.CAbbr.CreateCollection( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList) _
                    ) _
                )
        End Function

        ''' <summary>抄い型から抄いオブジェクトの移動処理</summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' V4.0.0.0	-	2012.04.17: Mod
        ''' Modify method call to call to previous version
        ''' </history>
        Public Shared Function MoveCollection( _
                                                        ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, _
                                                        ByRef destList As CAbbrCollection, _
                                                        ByVal intStartIndex As Integer _
                                                        ) As Integer
            ' Only the final stage moves items. The source is first converted to a V30 collection,
            ' then the V30→V53 MoveCollection places it into destList from intStartIndex and
            ' returns its Integer result unchanged. Because destList is ByRef, that stage may
            ' replace the caller's reference.
            Return DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V30toV53.Address.CAbbr.MoveCollection( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList) _
                    ),
                    destList,
                    intStartIndex _
                )
        End Function

        ''' <summary>
        ''' 抄い略語型から抄い略語オブジェクトの変換処理
        ''' </summary>
        ''' <param name="source">atoq の略語</param>
        ''' <param name="dest">抄い略語オブジェクト</param>
        ''' <returns>変換されたDRADEVIO.bt.psa.v4.DataObjectV53.CAbbr</returns>
        ''' <remarks>新規作成を行う際にはdest に"nothingオブジェクト"を渡す</remarks>
        Public Overloads Shared Function ConvertItem( _
                                                    ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr, _
                                                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr _
                                                    ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr
            ' The V53 type is spelled out in full because the bare name would mean this class. The
            ' inner stages get Nothing, so they yield intermediate objects; the caller's ByRef
            ' dest reaches only the V30→V53 conversion.
            Return DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V30toV53.Address.CAbbr.ConvertItem( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem( _
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing), _
                    Nothing _
                    ), _
                dest _
                )
        End Function

    End Class
End Namespace
