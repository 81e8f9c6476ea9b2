' Converts V74 group-abbreviation data into V52 objects. The list overload fills a new collection
' by passing each element to the single-entry overload in source order, so count and order are
' kept. Each entry is copied field by field, and its edit flag is mapped through the shared
' helper.
Namespace V74toV52.Address
Public Class CGroupAbbr
    ''' <summary>
    ''' UnityObjectからV5.21.3へ
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <returns>変換後</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As DataObjectV74.Device.Address.CGroupAbbrCollection) As DataObjectV52.Device.Address.CGroupAbbrCollection

        Dim p_Result As New DataObjectV52.Device.Address.CGroupAbbrCollection()

        For Each p_GroupAbbr As DataObjectV74.Device.Address.CGroupAbbr In sourceList
            p_Result.Add(Convert(p_GroupAbbr))
        Next

        Return p_Result
    End Function

    ''' <summary>
    ''' ネットワークGメール単票画面 各種設定呼出アドレスGグループの変換
    ''' </summary>
    ''' <param name="source">CGroupAbbr:変換元</param>
    ''' <returns>V5.2.1用のCGroupAbbr</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As DataObjectV74.Device.Address.CGroupAbbr) As DataObjectV52.Device.Address.CGroupAbbr
        Dim p_Result As New DataObjectV52.Device.Address.CGroupAbbr

        ' Defaults are applied first so any V52 property not assigned below keeps its default
        ' value.
        p_Result.SetDefault(True)

        p_Result.GroupAbbrNo = source.GroupAbbrNo
        p_Result.Name = source.Name
        p_Result.SendGroup = source.SendGroup

        ' A new list is created for the result, and each number string is appended in source
        ' order, duplicates included.
        p_Result.AbbrNoList = New DataObjectV52.Device.Address.Parameter.CAbbrNoList()

        Dim p_AbbrStrNo As String
        For Each p_AbbrStrNo In source.AbbrNoList
            p_Result.AbbrNoList.Add(p_AbbrStrNo)
        Next

        p_Result.Model = source.Model
        p_Result.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        p_Result.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        p_Result.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

        ' Old
        p_Result.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return p_Result
    End Function
End Class
End Namespace
