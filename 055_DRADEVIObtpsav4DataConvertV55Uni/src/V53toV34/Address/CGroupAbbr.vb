' Converts 5.3 group abbreviated-address entries into 3.4 entries, one per source entry, in the
' same order and with no filtering. Each entry starts from 3.4 defaults and then gets an explicit
' property copy, a rebuilt abbreviation-number list and the source's referral licence values, with
' EditFlag mapped through CCommon.GetEditFlag.
Namespace V53toV34.Address
    ''' <summary>
    ''' DataConvertV55 ③統合⇔③統合用、Address.CGroupAbbr.vb
    ''' </summary>
    Public Class CGroupAbbr
        ''' <summary>
        ''' ［3.4］側へ変換
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CGroupAbbrCollection
            Dim result As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CGroupAbbrCollection = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CGroupAbbrCollection

            For Each source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbr In sourceList
                result.Add(Convert(source))
            Next

            Return result
        End Function

        ''' <summary>
        ''' ［3.4］側へ変換
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CGroupAbbr
            Dim dest As DataObjectV34.Device.Address.CGroupAbbr = New DataObjectV34.Device.Address.CGroupAbbr
            dest.SetDefault(True)
            ' プロパティ複写

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' A new list replaces the one SetDefault left, and each source number string is
            ' appended in order, so the 3.4 list holds the same strings in the same sequence,
            ' duplicates included.
            dest.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.Parameter.CAbbrNoList
            For Each strAbbr As String In source.AbbrNoList
                dest.AbbrNoList.Add(strAbbr)
            Next

            dest.Model = source.Model
            ' Unlike CAbbr.ConvertItem, all three licence fields come from the source and are
            ' written into the ReferLicence object dest already holds.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            ' EditFlag 複写
            dest.EditFlag = DataConvertV55.UnityToUnity.V53toV34.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class
End Namespace
