' Converts abbreviation address data from the V20 object model to V40 by chaining three existing
' converters in order: V20 to V23, V23 to V30, then V30 to V40. No conversion logic lives here.
' Each method only fixes the order of the steps and passes each step's output as the next step's
' input. The collection move converts the whole source list to V30 first, and only then moves its
' entries into the caller's V40 list.
Imports CONV232 = DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity
Imports CONV229 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports CONV30 = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30
Imports CONV40 = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV40
Imports DO_V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports DO_V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports DO_V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DO_V20 = DRADEVIO.bt.psa.v2.DataObject.Device
Namespace V20toV40.Address
    ''' <summary>
    ''' Abbreviateクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

        ''' <summary>	
        '''     Abbreviate情報を格納するコレクションクラスを作成する
        ''' </summary>
        ''' <returns>Abbreviate情報ListのCollectionクラス</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DO_V20.Address.CAbbrCollection) As DO_V40.Address.CAbbrCollection

            ' The innermost call runs first: the V20 list becomes V23, that becomes V30, and that
            ' becomes V40, so an exception in an earlier step stops the later ones.
            CreateCollection = CONV40.Address.CAbbr.CreateCollection(CONV30.Address.CAbbr.CreateCollection(CONV229.Address.CAbbr.CreateCollection(sourceList)))

            Return CreateCollection

        End Function

        ''' <summary>	
        '''     Abbreviate情報を格納するコレクションクラスに一件追加する
        ''' </summary>
        ''' <param name="sourceList">変換元のAbbreviateのコレクションリスト</param>
        ''' <param name="destList">変換先のAbbreviateのコレクションリスト</param>
        ''' <param name="intStartIndex">移動開始位置のインデックス番号</param>
        ''' <returns>移動し終わったあとの次のインデックス番号</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DO_V20.Address.CAbbrCollection, _
                                                        ByRef destList As DO_V40.Address.CAbbrCollection, _
                                                        ByVal intStartIndex As Integer) As Integer

            ' The full source list is converted up to V30 before anything is moved, whatever
            ' intStartIndex is.
            Dim tmp30 As DO_V30.Address.CAbbrCollection = CONV30.Address.CAbbr.CreateCollection(CONV229.Address.CAbbr.CreateCollection(sourceList))
            ' Only this final V30-to-V40 step sees destList and intStartIndex, and the index it
            ' returns is passed back unchanged.
            MoveCollection = CONV40.Address.CAbbr.MoveCollection(tmp30, destList, intStartIndex)

            Return MoveCollection
        End Function

        ''' <summary>
        ''' Abbreviate情報を変換する
        ''' </summary>
        ''' <param name="source">変換元のAbbr情報</param>
        ''' <param name="dest">変換先のAbbr情報</param>
        ''' <returns>変換後のAbbr情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DO_V20.Address.CAbbr, _
                                                     ByRef dest As DO_V40.Address.CAbbr) _
                                                     As DO_V40.Address.CAbbr

            ' The two earlier steps get Nothing as their destination and only the last step gets
            ' the caller's dest; because dest is ByRef, a reassignment there reaches the caller's
            ' variable.
            ConvertItem = CONV40.Address.CAbbr.ConvertItem(CONV30.Address.CAbbr.ConvertItem(CONV229.Address.CAbbr.ConvertItem(source, Nothing), Nothing), dest)
            Return ConvertItem
        End Function
    End Class
End Namespace
