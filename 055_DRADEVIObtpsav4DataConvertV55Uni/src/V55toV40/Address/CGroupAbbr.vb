Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device

Namespace V55toV40.Address

''' <summary>
''' Converts V55 CGroupAbbr groups into the V40 form field by field.
''' </summary>
Public Class CGroupAbbr
#Region "Methods"

#Region "Convert Method"

#Region "Normal Method"

    ''' -------------------------------------------------------------------------------------
    ''' <summary>
    '''     【V1.5 ==> V1.0】変換関数. The function which convert data from V1.5 to V1.0. </summary>
    ''' <param name="sourceList">
    '''     [IN] 変換元（V1.5）オブジェクト
    ''' </param>
    ''' <remark> 
    '''     Because destination be created when function is called, destination object isn't necessary to
    '''     create necessarily before call function. </remark>
    ''' -------------------------------------------------------------------------------------
    Public Shared Function Convert(ByVal sourceList As DataObjectV55.Device.Address.CGroupAbbrCollection) As DataObjectV40.Device.Address.CGroupAbbrCollection

        Dim destList As New DataObjectV40.Device.Address.CGroupAbbrCollection()
        Dim source As DataObjectV55.Device.Address.CGroupAbbr
        For Each source In sourceList
            destList.Add(Convert(source))
        Next
        Return destList

    End Function

    ''' -------------------------------------------------------------------------------------
    ''' <summary>
    '''     【V1.5 ==> V1.0】変換関数. The function which convert data from V1.5 to V1.0. </summary>
    ''' <param name="source">
    '''     [IN] 変換元（V1.5）オブジェクト
    ''' </param>
    ''' <remark> 
    '''     Because destination be created when function is called, destination object isn't necessary to
    '''     create necessarily before call function. </remark>
    ''' -------------------------------------------------------------------------------------
    Public Shared Function Convert(ByVal source As DataObjectV55.Device.Address.CGroupAbbr) As DataObjectV40.Device.Address.CGroupAbbr

        Dim dest As New DataObjectV40.Device.Address.CGroupAbbr()
        ' SetDefault runs before the assignments so that V40 fields not assigned below keep their
        ' defaults.
        dest.SetDefault(True)

        '所属省略No
        dest.GroupAbbrNo = source.GroupAbbrNo
        '名称
        dest.Name = source.Name
        '送信グループ
        dest.SendGroup = source.SendGroup
        '所属短縮リスト
        dest.AbbrNoList = New DataObjectV40.Device.Address.Parameter.CAbbrNoList()
        ' The member list is a new V40 list filled in source order. An empty source list leaves it
        ' empty, and repeated numbers are copied as they are.
        Dim buf As String
        For Each buf In source.AbbrNoList
            dest.AbbrNoList.Add(buf)
        Next
        dest.Model = source.Model
        '参照権限
        'V1.5 ==> V1.0
        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        ' Unlike CAbbr.ConvertItem, which fixes UseReferLicence and ReferGroupNo, a group keeps
        ' the source values for all three settings.
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

        '**** Common ****'
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function

#End Region

#End Region

#End Region

End Class
End Namespace
