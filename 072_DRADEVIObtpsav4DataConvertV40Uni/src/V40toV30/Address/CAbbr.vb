' Converts V4.0 address-book data (entries, groups, program keys) to V3.0 objects.
' CAbbr.CreateCollection, MoveCollection and ConvertItem map nothing themselves, and neither do
' the CGroupAbbr and CProgramKey methods: they convert V4.0 to V3.1 and then V3.1 to V3.0. The two
' CAbbr.Convert overloads take a separate route that skips V3.1. They build each V3.0 entry
' directly, copy matching members by reflection and then recompute the edit flag. Choosing between
' Convert and ConvertItem therefore means choosing between two separate mappings.
Imports DRADEVIO.bt.psa.v4.DataConvertV40

#Region " Unityプロジェクトで使用するバージョン分 "
Namespace V40toV30.Address
    ''' <summary>
    ''' ConverterV3.0用アドレス帳データ変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

        ''' <summary>ListからAbbrCollectionへ変換する</summary>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV40.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection
            ' The first stage turns the whole V4.0 list into a V3.1 collection. That collection is
            ' the input to the V3.1-to-V3.0 stage, whose result is returned.
            Return v4.DataConvertV40.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection( _
                    v4.DataConvertV40.UnityToUnity.V40toV31.Address.CAbbr.CreateCollection(sourceList))
        End Function

        ''' <summary>ListからListへ変換する</summary>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV40.Device.Address.CAbbrCollection _
                                                                , ByRef destList As v3.DataObjectV30.Device.Address.CAbbrCollection _
                                                                , ByVal intStartIndex As Integer) As Integer
            ' Only the source is converted to V3.1. destList and intStartIndex go unchanged to the
            ' V3.1-to-V3.0 MoveCollection, and its Integer result is returned.
            Return v4.DataConvertV40.UnityToUnity.V31toV30.Address.CAbbr.MoveCollection( _
                    v4.DataConvertV40.UnityToUnity.V40toV31.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        ''' <summary>アドレス帳データのConvert</summary>
        Public Overloads Shared Function ConvertItem(ByVal source As v4.DataObjectV40.Device.Address.CAbbr, ByRef dest As v3.DataObjectV30.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr
            ' The V3.1 stage gets Nothing as its destination, so the intermediate entry exists
            ' only as its return value. The caller's dest goes only to the V3.0 stage.
            Return v4.DataConvertV40.UnityToUnity.V31toV30.Address.CAbbr.ConvertItem( _
                    v4.DataConvertV40.UnityToUnity.V40toV31.Address.CAbbr.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>アドレス帳データリストのConvert</summary>
        Public Overloads Shared Function Convert(ByVal sourceList As v4.DataObjectV40.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection
            ' Entries are converted one at a time, in source order, with the single-item Convert
            ' below. An empty source gives an empty collection, and N entries give N.
            Dim destList As New v3.DataObjectV30.Device.Address.CAbbrCollection()

            Dim source As v4.DataObjectV40.Device.Address.CAbbr
            For Each source In sourceList
                destList.Add(Convert(source))
            Next

            Return destList
        End Function


        ''' <summary>アドレス帳データのConvert</summary>
        Public Overloads Shared Function Convert(ByVal source As v4.DataObjectV40.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr
            Dim dest As New v3.DataObjectV30.Device.Address.CAbbr()

            ' SetDefault runs before the transfer, so any member the transfer writes replaces its
            ' default value.
            dest.SetDefault(True)
            Dim target As Object = dest
            ' Transfer receives dest through an Object variable, but the method keeps using dest
            ' afterwards, so only changes made to that same object count. After the transfer,
            ' EditFlag is overwritten with the result of GetEditFlag, so whatever the transfer
            ' copied there is not kept.
            CTransferByReflection.Transfer(source, target)

            ' 編集フラグ
            dest.EditFlag = V40toV30.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class

#Region " CGroupAbbr(グループ情報) "

    ''' <summary>ConverterV3.0用グループ情報変換クラス</summary>
    ''' <remarks></remarks>
    Public Class CGroupAbbr

        ''' <summary>GroupAbbrCollectionのConvert</summary>
        Public Overloads Shared Function Convert(ByVal sourceList As v4.DataObjectV40.Device.Address.CGroupAbbrCollection) _
                            As v3.DataObjectV30.Device.Address.CGroupAbbrCollection

            Dim tmp As New v3.DataObjectV31.Device.Address.CGroupAbbrCollection()
            ' Group data goes from V4.0 to V3.1, and the V3.1 collection is then converted to V3.0
            ' and returned.
            tmp = DataConvertV40.UnityToUnity.V40toV31.Address.CGroupAbbr.Convert(sourceList)

            Return v4.DataConvertV40.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(tmp)

        End Function

        ''' <summary>GroupAbbrのConvert</summary>
        Public Overloads Shared Function Convert(ByVal source As v4.DataObjectV40.Device.Address.CGroupAbbr) _
                        As v3.DataObjectV30.Device.Address.CGroupAbbr

            ' A single group uses the same two stages, and the V3.1 group exists only in tmp.
            Dim tmp As v3.DataObjectV31.Device.Address.CGroupAbbr = v4.DataConvertV40.UnityToUnity.V40toV31.Address.CGroupAbbr.Convert(source)

            Return v4.DataConvertV40.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(tmp)

        End Function


    End Class

#End Region

#Region " CProgramKey(プログラムキー) "

    ''' <summary>ConverterV3.0用プログラムキー変換クラス</summary>
    ''' <remarks></remarks>
    Public Class CProgramKey

        ''' <summary>ProgramKeyCollectionのConvert</summary>
        Public Overloads Shared Function Convert(ByVal sourceList As v4.DataObjectV40.Device.Address.CProgramKeyCollection) _
                            As v3.DataObjectV30.Device.Address.CProgramKeyCollection

            Dim tmp As New v3.DataObjectV31.Device.Address.CProgramKeyCollection()
            ' Program keys use the same V4.0-to-V3.1-to-V3.0 route as the groups.
            tmp = DataConvertV40.UnityToUnity.V40toV31.Address.CProgramKey.Convert(sourceList)

            Return v4.DataConvertV40.UnityToUnity.V31toV30.Address.CProgramKey.Convert(tmp)

        End Function

        ''' <summary>ProgramKeyのConvert</summary>
        Public Overloads Shared Function Convert(ByVal source As v4.DataObjectV40.Device.Address.CProgramKey) _
                        As v3.DataObjectV30.Device.Address.CProgramKey
            Dim tmp As v3.DataObjectV31.Device.Address.CProgramKey = v4.DataConvertV40.UnityToUnity.V40toV31.Address.CProgramKey.Convert(source)
            Return v4.DataConvertV40.UnityToUnity.V31toV30.Address.CProgramKey.Convert(tmp)
        End Function

    End Class

#End Region

End Namespace
#End Region
