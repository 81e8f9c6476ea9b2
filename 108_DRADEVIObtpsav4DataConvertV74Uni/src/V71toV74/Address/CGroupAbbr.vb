' Converts V71 group abbreviation entries into V74 ones, either one at a time or as a whole
' collection kept in source order. Each new entry is first reset with SetDefault(True). The
' number, name, send group, model, abbreviation numbers and the three refer-licence values are
' then copied over, and the edit flag is translated through CCommon.GetEditFlag. Any V74 member
' not named here keeps whatever SetDefault(True) gave it.
Imports abbrV74 = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address
Imports abbr = DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address
Imports CCommon = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V71toV74.Common.CCommon
Imports Parameter = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter

Namespace V71toV74.Address
    ''' <summary>
    '''  Class change CGroupAbbr from V71 to V74 format.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CGroupAbbr
        Public Shared Function Convert(sourceList As abbr.CGroupAbbrCollection) As abbrV74.CGroupAbbrCollection
            Dim ret As New abbrV74.CGroupAbbrCollection
            With ret
                For Each item As abbr.CGroupAbbr In sourceList
                    .Add(Convert(item))
                Next
            End With
            Return ret
        End Function
        Public Shared Function Convert(source As abbr.CGroupAbbr) As abbrV74.CGroupAbbr
            Dim ret As New abbrV74.CGroupAbbr
            ret.SetDefault(True)
            With ret
                .GroupAbbrNo = source.GroupAbbrNo
                .Name = source.Name
                .SendGroup = source.SendGroup
                ' A fresh CAbbrNoList is filled with the source numbers in the same order, so the
                ' V74 entry never shares a list object with the V71 one.
                .AbbrNoList = New Parameter.CAbbrNoList()
                For Each item As String In source.AbbrNoList
                    .AbbrNoList.Add(item)
                Next
                .Model = source.Model
                .ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With
            Return ret
        End Function
    End Class
End Namespace
