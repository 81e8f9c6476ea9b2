' Converts V41 group address entries into V53 ones, either one at a time or as a whole collection.
' The collection overload calls the single-entry overload for each source entry in order, with no
' filtering. Each entry starts from defaults, then gets its group number, name, send group, member
' list, model, reference licence values and mapped edit flag copied explicitly.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V41toV53.Common

Namespace V41toV53.Address
    Public Class CGroupAbbr

#Region "Public Method"

        ''' <summary>
        ''' 宛先データグループ変換処理
        ''' </summary>
        ''' <param name="sourceList">宛先データ</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function Convert(ByVal sourceList As DataObjectV41.Device.Address.CGroupAbbrCollection) As DataObjectV53.Device.Address.CGroupAbbrCollection

            Dim destList As New DataObjectV53.Device.Address.CGroupAbbrCollection
            Dim analysis As DataObjectV41.Device.Address.CGroupAbbr
            For Each analysis In sourceList

                destList.Add(Convert(analysis))

            Next
            Return destList
        End Function

        ''' <summary>
        ''' 宛先データグループ変換処理
        ''' </summary>
        ''' <param name="source">宛先データ</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function Convert(ByVal source As DataObjectV41.Device.Address.CGroupAbbr) As DataObjectV53.Device.Address.CGroupAbbr

            Dim dest As New DataObjectV53.Device.Address.CGroupAbbr
            Dim strList As String

            ' Defaults are applied first, so any field not assigned below keeps its default.
            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A new member list is created and filled with each abbreviation number string from
            ' the source in order, so the result does not share the source's list object.
            dest.AbbrNoList = New DataObjectV53.Device.Address.Parameter.CAbbrNoList

            For Each strList In source.AbbrNoList
                dest.AbbrNoList.Add(strList)
            Next

            dest.Model = source.Model

            ' All three ReferLicence values come from the source here, unlike CAbbr.ConvertItem,
            ' which fixes the usage and group number.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function
#End Region

    End Class

End Namespace
