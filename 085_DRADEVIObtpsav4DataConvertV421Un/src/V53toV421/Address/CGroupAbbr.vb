' Converts V53 group address entries into V421 ones, singly or as a collection in source order.
' Each entry starts from SetDefault(True) and then gets its number, name, send group, member
' numbers, model and licence settings copied one by one. Its edit flag is mapped through
' Common.CCommon.GetEditFlag.
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421

Namespace V53toV421.Address

    ''' <summary>
    ''' [Convert PortableSmartCoreV5.3 -> PortableSmartCoreV4.2.1] 
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CGroupAbbr

        Public Overloads Shared Function Convert(ByVal sourceList As V53.Device.Address.CGroupAbbrCollection) As V421.Device.Address.CGroupAbbrCollection
            Dim destList As New V421.Device.Address.CGroupAbbrCollection
            For Each source As V53.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function

        Public Overloads Shared Function Convert(ByVal source As V53.Device.Address.CGroupAbbr) As V421.Device.Address.CGroupAbbr
            Dim dest As New V421.Device.Address.CGroupAbbr
            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A new AbbrNoList replaces the one set by SetDefault and receives the source's
            ' strings in order. Duplicates are kept, and an empty source list leaves it empty.
            dest.AbbrNoList = New V421.Device.Address.Parameter.CAbbrNoList
            For Each strTemp As String In source.AbbrNoList
                dest.AbbrNoList.Add(strTemp)
            Next

            dest.Model = source.Model
            ' All three ReferLicence fields come from the source and are written into dest's
            ' existing ReferLicence object.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            ' 変換元には編集フラグは無いので、自動的には変換されない。
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class

End Namespace
