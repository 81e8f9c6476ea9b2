' Converts V53 group address entries into V511s entries, either a whole collection or one entry at
' a time. The collection method hands each entry to the single-entry overload, which starts from a
' defaulted object, copies each field by hand, rebuilds the member number list as a new list and
' maps the edit flag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace V53tov511s.Address
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''     CGroupAbbr グループアドレスのデータ変換を行うクラスです。
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    '''     2005/20/11  新規作成
    ''' </history>
    ''' --------------------------------------------------------------------------------
    Public Class CGroupAbbr

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        '''     CGroupAbbrCollection オブジェクトのデータを変換して別の CGroupAbbrCollection オブジェクトに
        '''     移します。
        ''' </summary>
        ''' <param name="sourceList">
        '''     データ変換元の CGroupAbbrCollection オブジェクト
        ''' </param>
        ''' <returns>
        '''     データ変換先の CGroupAbbrCollection オブジェクト
        ''' </returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        '''     2005/20/11  新規作成
        ''' </history>
        ''' --------------------------------------------------------------------------------
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CGroupAbbrCollection
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CGroupAbbrCollection
            Dim source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbr

            With sourceList
                ' Every source entry is converted, in source order, with no filtering; an empty
                ' source gives an empty collection.
                For Each source In sourceList
                    destList.Add(Convert(source))
                Next
            End With
            Return destList
        End Function

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        '''     CGroupAbbr オブジェクトのデータを変換して別の CGroupAbbr オブジェクトに
        '''     移します。
        ''' </summary>
        ''' <param name="source">
        '''     データ変換元の CGroupAbbr オブジェクト
        ''' </param>
        ''' <returns>
        '''     データ変換先の CGroupAbbr オブジェクト
        ''' </returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        '''     2005/20/11  新規作成
        ''' </history>
        ''' --------------------------------------------------------------------------------
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CGroupAbbr
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CGroupAbbr
            Dim strGroupAbbrNo As String

            '2006.02.13
            dest.SetDefault(True)
            ' SetDefault(True) has already run, so any member not assigned below keeps its default
            ' value.
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A new list replaces the defaulted one and the source's numbers are appended one by
            ' one in order, so dest never holds the source's own list object.
            dest.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.Parameter.CAbbrNoList
            For Each strGroupAbbrNo In source.AbbrNoList
                dest.AbbrNoList.Add(strGroupAbbrNo)
            Next
            dest.Model = source.Model
            ' All three ReferLicence values are copied from the source into dest's existing
            ' ReferLicence, unlike the address-book conversion, which fixes two of them to
            ' constants.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            ' The edit flag is mapped, not copied, through CCommon.GetEditFlag.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53tov511s.Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class
End Namespace
