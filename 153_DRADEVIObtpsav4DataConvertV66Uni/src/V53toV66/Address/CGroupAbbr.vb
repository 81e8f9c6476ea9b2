' Converts V53 group abbreviation entries into V66 entries, either one at a time or as a whole
' collection; for a collection, the single-item Convert is called for each element in order. Each
' item starts from V66 defaults and then receives the number, name, send group, member number
' list, model, reference licence and a mapped EditFlag.
Namespace V53toV66.Address
    ''' <summary>
    ''' グループ短縮クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CGroupAbbr
        ''' <summary>
        ''' コレクション単位の変換
        ''' </summary>
        ''' <param name="sourceList">変換元共通設定コレクション</param>
        ''' <returns>共通設定コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CGroupAbbrCollection _
                                      ) As DataObjectV66.Device.Address.CGroupAbbrCollection
            ' Every element is converted with no filtering, so the result has the same count and
            ' order as sourceList, and an empty source gives an empty collection.
            Dim destList As New DataObjectV66.Device.Address.CGroupAbbrCollection

            'コレクション要素分処理する
            For Each sourceItem As DataObjectV53.Device.Address.CGroupAbbr In sourceList
                'コレクションに変換後項目を追加する
                destList.Add(Convert(sourceItem))
            Next

            Return destList

        End Function

        ''' <summary>
        ''' 単要素分の変換
        ''' </summary>
        ''' <param name="source">変換元共通設定項目要素</param>
        ''' <returns>共通設定項目</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CGroupAbbr _
                                       ) As DataObjectV66.Device.Address.CGroupAbbr

            Dim dest As New DataObjectV66.Device.Address.CGroupAbbr
            ' Defaults are applied first, so only the members assigned below come from the source
            ' and every other member keeps its V66 default.
            dest.SetDefault(True)

            'IndexNo
            dest.GroupAbbrNo = source.GroupAbbrNo
            'Name
            dest.Name = source.Name
            'SendGroup
            dest.SendGroup = source.SendGroup
            'AbbrNoList
            dest.AbbrNoList = New DataObjectV66.Device.Address.Parameter.CAbbrNoList
            ' The member list is rebuilt as a new V66 list and filled in source order, and
            ' duplicates and empty entries are carried over as they are.
            For Each strAbbrNo As String In source.AbbrNoList
                dest.AbbrNoList.Add(strAbbrNo)
            Next
            'Model
            dest.Model = source.Model
            ' ReferLicence ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            ' Unlike CAbbr.ConvertItem, all three reference licence values here come from the
            ' source and are written into the ReferLicence object dest already has.
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            ' '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            'EditFlag
            dest.EditFlag = DataConvertV66.UnityToUnity.V53toV66.Common.CCommon.GetEditFlag(source.EditFlag)


            Return dest

        End Function
    End Class
End Namespace
