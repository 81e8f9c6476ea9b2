' Converts V60 group-abbreviation entries to V72 ones, either a whole list or a single entry, with
' the list overload calling the single-entry overload for each element in order. Each entry starts
' from SetDefault(True) and then has its fields copied explicitly rather than by reflection.
' EditFlag is set last, through CCommon.GetEditFlag.
Imports System.Collections.Generic
Imports DataObjectV72 = DRADEVIO.bt.psa.v4.DataObjectV72
Imports DataObjectV60 = DRADEVIO.bt.psa.v4.DataObjectV60

Namespace V60toV72.Address
    ''' <summary>
    ''' Convert target data
    '''- Individual
    ''' Conversion rules
    '''- Application
    ''' </summary>
    Public Class CGroupAbbr


        ''' <summary>
        ''' Convert classList:CGroupAbbr to classList:CGroupAbbr
        ''' </summary>
        Public Overloads Shared Function [Convert](ByVal sourceList As DataObjectV60.Device.Address.CGroupAbbrCollection) As DataObjectV72.Device.Address.CGroupAbbrCollection


            Dim destList As New DataObjectV72.Device.Address.CGroupAbbrCollection
            For Each source As DataObjectV60.Device.Address.CGroupAbbr In sourceList
                destList.Add([Convert](source))
            Next


            Return destList

        End Function


        ''' <summary>
        ''' Convert class:CGroupAbbr to class:CGroupAbbr
        ''' </summary>
        Public Overloads Shared Function [Convert](ByVal source As DataObjectV60.Device.Address.CGroupAbbr) As DataObjectV72.Device.Address.CGroupAbbr

            Dim dest As New DataObjectV72.Device.Address.CGroupAbbr
            ' setdefault
            dest.SetDefault(True)

            ' transfer list property
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' AbbrNoList is rebuilt as a new list and filled string by string in source order, so
            ' dest does not hold the source's list object. An empty source list gives an empty
            ' dest list.
            dest.AbbrNoList = New DataObjectV72.Device.Address.Parameter.CAbbrNoList
            For Each abbrNo As String In source.AbbrNoList
                dest.AbbrNoList.Add(abbrNo)
            Next
            dest.Model = source.Model
            ' All three reference-licence fields come from the source here, whereas
            ' CAbbr.ConvertItem sets UseReferLicence and ReferGroupNo to fixed values.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence


            ' editorFlag
            dest.EditFlag = DataConvertV72.UnityToUnity.V60toV72.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function


    End Class


End Namespace
