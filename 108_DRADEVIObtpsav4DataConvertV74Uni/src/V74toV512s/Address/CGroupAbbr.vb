' Maps V74 group destination records to DataObjectV512s ones, one at a time or as a whole
' collection kept in source order. The collection overload passes each entry to the item overload.
' Each item starts from SetDefault(True) and then has its fields copied by hand. AbbrNoList is
' rebuilt as a new list, and EditFlag is mapped through Common.CCommon.GetEditFlag.
Imports DO512 = DRADEVIO.bt.psa.v4.DataObjectV512s
Imports DO69 = DRADEVIO.bt.psa.v4.DataObjectV74


Namespace V74toV512s.Address
    ''' <summary>
    ''' Converts group destinations from V74 to V512s. Each member is set explicitly.
    ''' </summary>
    Public Class CGroupAbbr

        ''' <summary>リストを変換する</summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <returns>変換後リスト</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DO69.Device.Address.CGroupAbbrCollection) As DO512.Device.Address.CGroupAbbrCollection

            Dim destList As DO512.Device.Address.CGroupAbbrCollection = New DO512.Device.Address.CGroupAbbrCollection

            For Each source As DO69.Device.Address.CGroupAbbr In sourceList

                ' The item overload is chosen because source is a single CGroupAbbr, so the output
                ' has the same count and order as sourceList, and an empty source gives an empty
                ' collection.
                destList.Add(Convert(source))

            Next

            Return destList

        End Function

        ''' <summary>項目を変換する</summary>
        ''' <param name="source">変換元項目</param>
        ''' <returns>変換後項目</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DO69.Device.Address.CGroupAbbr) As DO512.Device.Address.CGroupAbbr

            Dim dest As DO512.Device.Address.CGroupAbbr
            dest = New DO512.Device.Address.CGroupAbbr()
            ' Defaults are applied before the copies, so any member not assigned below keeps its
            ' SetDefault value.
            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo

            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A separate list object is built, so later additions or removals on one side do not
            ' show in the other.
            dest.AbbrNoList = New DO512.Device.Address.Parameter.CAbbrNoList
            For Each strAbbrNo As String In source.AbbrNoList
                dest.AbbrNoList.Add(strAbbrNo)
            Next
            dest.Model = source.Model
            ' ReferLicence is not created here, so it must already be set on dest by the
            ' constructor or SetDefault.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest

        End Function 'Convert

    End Class 'CGroupAbbr
End Namespace
