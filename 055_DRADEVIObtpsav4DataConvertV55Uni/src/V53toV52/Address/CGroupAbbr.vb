' Converts group address entries from V53 to V52. The collection overload maps each entry, in
' order, through the item overload. The item overload starts from a defaulted V52 object, copies
' fields one by one, and maps EditFlag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV52.Common
Namespace V53toV52.Address

    Public Class CGroupAbbr

        ''' <summary>
        ''' コレクションの変換を行います
        ''' </summary>
        ''' <param name="sourceList">変換元のコレクション</param>
        ''' <returns>変換先のコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CGroupAbbrCollection) _
        As DataObjectV52.Device.Address.CGroupAbbrCollection

            Dim destList As New DataObjectV52.Device.Address.CGroupAbbrCollection

            For Each source As DataObjectV53.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(source))
            Next

            Return destList

        End Function

        ''' <summary>
        ''' アイテムの変換を行います
        ''' </summary>
        ''' <param name="source">変換元のアイテム</param>
        ''' <returns>変換先のアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CGroupAbbr) _
            As DataObjectV52.Device.Address.CGroupAbbr

            Dim dest As New DataObjectV52.Device.Address.CGroupAbbr

            ' SetDefault runs before the copies, so any V52 field not assigned below keeps its
            ' default value.
            dest.SetDefault(True)

            ' システム定義、ユーザー固有情報の転写を行う
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' A new list replaces whatever SetDefault left. Each member number string is then
            ' appended in source order, so the result holds exactly the source's numbers,
            ' duplicates included.
            dest.AbbrNoList = New DataObjectV52.Device.Address.Parameter.CAbbrNoList

            For Each strAbbrNo As String In source.AbbrNoList
                dest.AbbrNoList.Add(strAbbrNo)
            Next

            dest.Model = source.Model
            ' Unlike the address-entry conversion, which fixes two of these values, all three
            ' ReferLicence settings are carried over from the source here into the ReferLicence
            ' object dest already holds.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            ' 変換の必要がある項目を変換
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            ' 変換後のアイテムを返す
            Return dest

        End Function

    End Class
End Namespace
