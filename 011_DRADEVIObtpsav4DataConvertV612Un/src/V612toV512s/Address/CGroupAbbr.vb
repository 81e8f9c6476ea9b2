' Converts group abbreviation entries from the V612 objects to the V512s objects, every entry and
' with no filtering. Each target gets explicit member copies after SetDefault(True). The
' collection overload calls the item overload once per source and keeps the source order.
Option Strict On
Option Explicit On
Option Infer Off

Namespace V612toV512s.Address
    ''' <summary>
    ''' GroupAbbr変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CGroupAbbr
        ''' <summary>
        ''' 以下のオブジェクトにのみ対応
        ''' Device.Address.CGroupAbbrCollection
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV612.Device.Address.CGroupAbbrCollection) As DataObjectV512s.Device.Address.CGroupAbbrCollection
            Dim retVal As New DataObjectV512s.Device.Address.CGroupAbbrCollection
            For Each source As DataObjectV612.Device.Address.CGroupAbbr In sourceList
                retVal.Add(Convert(source))
            Next

            Return retVal

        End Function
        ''' <summary>
        ''' 以下のオブジェクトにのみ対応
        ''' Device.Address.CGroupAbbr
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV612.Device.Address.CGroupAbbr) As DataObjectV512s.Device.Address.CGroupAbbr
            Dim dest As New DataObjectV512s.Device.Address.CGroupAbbr
            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' AbbrNoList is replaced by a new list, so any default entries SetDefault created are
            ' dropped. Member numbers are then added one by one in source order, duplicates
            ' included.
            dest.AbbrNoList = New DataObjectV512s.Device.Address.Parameter.CAbbrNoList
            Dim strAbbrNo As String
            For Each strAbbrNo In source.AbbrNoList
                dest.AbbrNoList.Add(strAbbrNo)
            Next
            dest.Model = source.Model
            ' All three ReferLicence values come from the source here, whereas the abbreviation
            ' conversion fixes UseReferLicence and ReferGroupNo.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            ' EditFlag is mapped through GetEditFlag as the last step.
            dest.EditFlag = DataConvertV612.UnityToUnity.V612toV512s.Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class
End Namespace
