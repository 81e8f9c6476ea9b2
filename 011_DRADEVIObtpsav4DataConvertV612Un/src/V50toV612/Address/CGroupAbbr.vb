' Converts V50 group address book entries to V612, either one at a time or as a whole collection
' kept in source order with nothing filtered out. Each entry starts from V612 defaults. Its
' number, name, send group, member address numbers, model and reference licence are then copied
' explicitly, and the edit flag is mapped through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV612
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DestGroupAbbr = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CGroupAbbr
Imports SourceGroupAbbr = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbr
Imports DestGroupAbbrCollection = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CGroupAbbrCollection
Imports SourceGroupAbbrCollection = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbrCollection

Namespace V50toV612.Address
    ''' <summary>
    '''   グループアドレス帳設定(GROUPAbbr) CGroupAbbr クラス（V2.3)
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CGroupAbbr

        ''' <summary>
        '''   グループアドレス帳設定をCGroupAbbrCollection型に設定する
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As SourceGroupAbbrCollection) As DestGroupAbbrCollection

            Dim destList As New DestGroupAbbrCollection

            For Each source As SourceGroupAbbr In sourceList
                destList.Add(Convert(source))
            Next

            Return destList

        End Function

        ''' <summary>
        '''   グループアドレス帳設定を GroupCAbbr 型の dest オブジェクトに代入する
        ''' </summary>
        ''' <param name="source">ソース</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As SourceGroupAbbr) As DestGroupAbbr
            Dim dest As New DestGroupAbbr
            dest.SetDefault(True)
            ' 共通部分を取得
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' A new list replaces the default one and receives the member numbers in source order,
            ' duplicates included, so the destination never shares the source's list object.
            dest.AbbrNoList = New Global.DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.Parameter.CAbbrNoList
            For Each AbbrNo As String In source.AbbrNoList
                dest.AbbrNoList.Add(AbbrNo)
            Next

            'v4.0 グループアドレスへのModel情報追加 2011/11/01
            dest.Model = source.Model

            'v4.1 2013/12/19
            With dest.ReferLicence
                ' Group entries copy all three licence fields from the source, whereas
                ' CAbbr.ConvertItem fixes UseReferLicence and ReferGroupNo to constant values.
                .ReferGroupNo = source.ReferLicence.ReferGroupNo
                .ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .UseReferLicence = source.ReferLicence.UseReferLicence
            End With

            ' Set last, so the mapped flag is the one the returned entry carries.
            dest.EditFlag = V50toV612.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class
End Namespace
