' Converts V521 group address entries into V66 ones, singly or for a whole collection. The
' collection overload maps each item through the item overload in source order. The item overload
' starts from a defaulted V66 entry, copies its fields explicitly, rebuilds the list of member
' numbers and sets EditFlag through CCommon.GetEditFlag last.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V521toV66.Common

Namespace V521toV66.Address
    Public Class CGroupAbbr
        ''' <summary>
        ''' コピー処理(コレクション型)
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert( _
                    ByVal sourceList As DataObjectV521.Device.Address.CGroupAbbrCollection) _
                    As DataObjectV66.Device.Address.CGroupAbbrCollection
            ' No filtering is done, so the result has one entry per source entry; an empty source
            ' gives an empty collection.
            Dim intRet As New DataObjectV66.Device.Address.CGroupAbbrCollection
            Dim listOneData As DataObjectV521.Device.Address.CGroupAbbr
            For Each listOneData In sourceList
                intRet.Add(Convert(listOneData))
            Next
            Return intRet
        End Function
        ''' <summary>
        ''' コピー処理(アイテム型)
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV521.Device.Address.CGroupAbbr) _
                                                     As DataObjectV66.Device.Address.CGroupAbbr
            Dim dest As New DataObjectV66.Device.Address.CGroupAbbr
            ' Defaults are applied first, and members not assigned below keep them.
            dest.SetDefault(True)

            With dest
                '個別にコピーする
                .GroupAbbrNo = source.GroupAbbrNo
                .Name = source.Name
                .SendGroup = source.SendGroup
                ' A new list is created and filled entry by entry in source order, so the result
                ' does not hold the source's list object.
                .AbbrNoList = New DataObjectV66.Device.Address.Parameter.CAbbrNoList
                Dim strOneData As String
                For Each strOneData In source.AbbrNoList
                    .AbbrNoList.Add(strOneData)
                Next

                .Model = source.Model
                ' ReferLicence is written into, not replaced, so dest must already hold one; all
                ' three of its values are copied from the source.
                .ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With

            Return dest
        End Function
    End Class
End Namespace
