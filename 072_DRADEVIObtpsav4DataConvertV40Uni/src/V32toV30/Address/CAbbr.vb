' Converts address book abbreviation entries from V3.2 to V3.0 in two ways. CreateCollection,
' MoveCollection and ConvertItem chain the V3.2-to-V3.1 and V3.1-to-V3.0 converters through a V3.1
' buffer. The Convert overloads map directly instead. The list overload builds a new collection
' item by item, and the item overload copies properties by reflection and then remaps the edit
' flag.
Option Explicit On
Option Strict On

Namespace V32toV30.Address
    ''' <summary>
    ''' アドレス帳(短縮)データ変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

        ''' <summary>
        ''' コレクションを変換します。
        ''' </summary>
        ''' <param name="sourceList">型変換前リスト</param>
        ''' <returns>型変換後リスト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV32.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection

            Dim bufDest As v3.DataObjectV31.Device.Address.CAbbrCollection

            bufDest = v4.DataConvertV40.UnityToUnity.V32toV31.Address.CAbbr.CreateCollection(sourceList)

            Return v4.DataConvertV40.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(bufDest)

        End Function

        Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV32.Device.Address.CAbbrCollection, ByRef destList As v3.DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            Dim bufDest As v3.DataObjectV31.Device.Address.CAbbrCollection

            ' A whole V3.1 collection is built first. Only the V3.1-to-V3.0 step writes into
            ' destList from intStartIndex, and it supplies the returned Integer.
            bufDest = v4.DataConvertV40.UnityToUnity.V32toV31.Address.CAbbr.CreateCollection(sourceList)

            Return v4.DataConvertV40.UnityToUnity.V31toV30.Address.CAbbr.MoveCollection(bufDest, destList, intStartIndex)

        End Function

        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV32.Device.Address.CAbbr, ByRef dest As v3.DataObjectV30.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr

            ' Starts as Nothing and is passed as the V3.1 destination. The variable is then
            ' overwritten with the returned V3.1 entry.
            Dim bufDest As v3.DataObjectV31.Device.Address.CAbbr = Nothing

            bufDest = v4.DataConvertV40.UnityToUnity.V32toV31.Address.CAbbr.ConvertItem(source, bufDest)

            Return v4.DataConvertV40.UnityToUnity.V31toV30.Address.CAbbr.ConvertItem(bufDest, dest)

        End Function

        Public Shared Function Convert(ByVal sourceList As v3.DataObjectV32.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection
            Dim list As New v3.DataObjectV30.Device.Address.CAbbrCollection
            Dim item As v3.DataObjectV32.Device.Address.CAbbr
            ' Each item goes through the single-item Convert, so an empty source list gives an
            ' empty collection.
            For Each item In sourceList
                list.Add(Convert(item))
            Next
            Return list
        End Function

        Public Shared Function Convert(ByVal source As v3.DataObjectV32.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr
            Dim dest As New v3.DataObjectV30.Device.Address.CAbbr
            ' Defaults are applied first so that properties the reflection copy does not set keep
            ' a defined value. The copy then overwrites everything it does set.
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CType(dest, Object))
            ' Set after the transfer, so the remapped edit flag replaces whatever value the
            ' reflection copy wrote.
            dest.EditFlag = v4.DataConvertV40.UnityToUnity.V32toV30.Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function


    End Class

End Namespace
