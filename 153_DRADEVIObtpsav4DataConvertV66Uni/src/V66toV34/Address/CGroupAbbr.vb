' Converts V66 group abbreviation entries, singly or as a list, into new V34 entries by copying
' each field explicitly and mapping the edit flag through Common.CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common

Namespace V66toV34.Address

    Public Class CGroupAbbr

        ''' <summary>
        ''' Every source entry yields one converted entry, in the same order, with no filtering.
        ''' </summary>
        Public Overloads Shared Function Convert( _
                                    ByVal sourceList As DataObjectV66.Device.Address.CGroupAbbrCollection) _
                                    As DataObjectV34.Device.Address.CGroupAbbrCollection

            Dim destList As New DataObjectV34.Device.Address.CGroupAbbrCollection()

            ' sourceListの内容をdestListに変換し追加
            For Each source As DataObjectV66.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(source))
            Next

            Return destList
        End Function

        Public Overloads Shared Function Convert( _
                                        ByVal source As DataObjectV66.Device.Address.CGroupAbbr) _
                                        As DataObjectV34.Device.Address.CGroupAbbr

            ' Starts from SetDefault(True), so any V34 member not assigned below keeps its
            ' default.
            Dim dest As New DataObjectV34.Device.Address.CGroupAbbr()
            dest.SetDefault(True)
            Dim abbr As String

            With dest
                .GroupAbbrNo = source.GroupAbbrNo
                .Name = source.Name
                .SendGroup = source.SendGroup

                ' The abbreviation number list is rebuilt as a new V34 list and filled with the
                ' source strings one by one, keeping their order and any duplicates.
                .AbbrNoList = New DataObjectV34.Device.Address.Parameter.CAbbrNoList()
                For Each abbr In source.AbbrNoList
                    .AbbrNoList.Add(abbr)
                Next

                .Model = source.Model

                ' Unlike the abbreviation conversion, all three licence values are copied
                ' unchanged into the ReferLicence object dest already holds.
                .ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With

            Return dest
        End Function

    End Class

End Namespace
