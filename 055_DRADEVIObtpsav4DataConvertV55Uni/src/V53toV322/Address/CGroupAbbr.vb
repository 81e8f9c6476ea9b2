' Converts V5.3 group abbreviation entries into V3.2 ones, one for one and in source order. Each
' target starts from its defaults, then receives its numbers, name, send group, member list, model
' and reference licence, with the edit flag mapped between the two versions.
Option Strict On
Option Explicit On
Imports System

Namespace V53toV322.Address
Public Class CGroupAbbr

#Region "Convert"

    ''' <summary>
    ''' Convert
    ''' </summary>
    ''' <remarks>V5 GroupAbbr > V3.2 GroupAbbr</remarks>
    Public Shared Function Convert( _
        ByVal sourceList As DataObjectV53.Device.Address.CGroupAbbrCollection _
        ) _
                         As DataObjectV322.Device.Address.CGroupAbbrCollection

        Dim _CGroupAbbrList As New DataObjectV322.Device.Address.CGroupAbbrCollection
        For Each obj As DataObjectV53.Device.Address.CGroupAbbr In sourceList
            _CGroupAbbrList.Add(Convert(obj))
        Next
        Return _CGroupAbbrList
    End Function

    ''' <summary>
    ''' Convert
    ''' </summary>
    ''' <returns>V3.2 GroupAbbr</returns>
    ''' <remarks>V5.3 GroupAbbr > V3.2 Group Abbr</remarks>
    Public Shared Function Convert( _
        ByVal source As DataObjectV53.Device.Address.CGroupAbbr _
        ) _
                         As DataObjectV322.Device.Address.CGroupAbbr

        Dim _CGroupAbbr As New DataObjectV322.Device.Address.CGroupAbbr

        ' Defaults come first so that any field not assigned below keeps its V3.2 default.
        _CGroupAbbr.SetDefault(True)
        
        '1.Set GroupAbbrNo
        _CGroupAbbr.GroupAbbrNo = source.GroupAbbrNo

        '2.Set Name
        _CGroupAbbr.Name = source.Name

        '3.Set SendGroup
        _CGroupAbbr.SendGroup = source.SendGroup

        '4.Set AbbrNoList
        _CGroupAbbr.AbbrNoList = New DataObjectV322.Device.Address.Parameter.CAbbrNoList
        ' The member list is replaced by a new list and filled with each number in source order,
        ' so an empty source list leaves it empty and duplicates are kept.
        For Each strAbbrNo As String In source.AbbrNoList
            _CGroupAbbr.AbbrNoList.Add(strAbbrNo)
        Next

        '5.Set Model
        _CGroupAbbr.Model = source.Model

        '6.Set ReferLicence
        _CGroupAbbr.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        ' All three reference-licence values are copied from the source here, unlike the
        ' abbreviation conversion, which fixes the use mode and group number.
        _CGroupAbbr.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        _CGroupAbbr.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

       
        _CGroupAbbr.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return _CGroupAbbr

    End Function

#End Region
End Class
End Namespace
