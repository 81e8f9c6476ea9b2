' Converts V50 group-address entries into V322 ones, one at a time or as a whole collection. The
' collection overload converts each entry in order through the single-item overload and adds the
' result, so the output matches the input in count and order. Each entry starts from defaults,
' receives its basic fields, a rebuilt AbbrNoList and all three ReferLicence values, and then has
' its edit flag mapped.
Namespace V50toV322.Address
    Public Class CGroupAbbr

#Region "GroupAbbrCollectionMethods"

        ''' <summary>
        ''' DataObjectV50のGroupAbbrCollectionから
        ''' DataObjectV322のGroupAbbrCollectionの全てのパラメータの値を変換します。
        ''' </summary>
        ''' <param name="sourceList">[in] 各パラメータの変換元詳細は、DataObjectV50.GroupAbbrPKBaseを参照してください。</param>
        ''' <returns>[ReturnValue]変換後のGroupAbbrコレクション。エラーは例外として処理されます</returns>
        ''' <remarks>
        ''' <para>Updateの履歴</para>
        ''' <para>2008.09.18</para>
        ''' <para>新規作成</para>
        ''' <para>[UN-V323][No.29]</para>
        ''' </remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV50.Device.Address.CGroupAbbrCollection) As DataObjectV322.Device.Address.CGroupAbbrCollection
            ' No entries are filtered here; an empty source gives an empty collection.
            Dim destGroupAbbrCollection As DataObjectV322.Device.Address.CGroupAbbrCollection = New DataObjectV322.Device.Address.CGroupAbbrCollection()

            For Each SourceGroupAbbr As DataObjectV50.Device.Address.CGroupAbbr In sourceList
                'V50→V322
                destGroupAbbrCollection.Add(Convert(SourceGroupAbbr))
            Next

            Convert = destGroupAbbrCollection
        End Function

        ''' <summary>
        ''' DataObjectV50のGroupAbbrから
        ''' DataObjectV322のGroupAbbrの全てのパラメータの値を変換します。
        ''' </summary>
        ''' <param name="source">[in] 各パラメータの変換元詳細は、DataObjectV50.GroupAbbrPKBaseを参照してください。</param>
        ''' <returns>[ReturnValue]変換後のGroupAbbrオブジェクト。エラーは例外として処理されます</returns>
        ''' <remarks>
        ''' <para>Updateの履歴</para>
        ''' <para>2009.03.19</para>
        ''' <para>[0021467]グループアドレス帳の変換対象のブラシダウン考慮 </para>
        ''' </remarks>
        Public Shared Function Convert(ByVal source As DataObjectV50.Device.Address.CGroupAbbr) As DataObjectV322.Device.Address.CGroupAbbr
            ' SetDefault(True) runs first so that any property not assigned below keeps its V322
            ' default.
            Dim dest As DataObjectV322.Device.Address.CGroupAbbr = _
                    New DataObjectV322.Device.Address.CGroupAbbr()

            '基本プロパティ
            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo                                                                   '文字列のまま変換。
            dest.Name = source.Name                                                                                 '文字列のまま変換。
            dest.SendGroup = source.SendGroup

            'AbbrNoList　ぶらしあっぷより文字列変換と要素の追加
            dest.AbbrNoList = New DataObjectV322.Device.Address.Parameter.CAbbrNoList
            ' A new list is created and filled one string at a time in source order, so the result
            ' shares no list object with the source.
            For Each AbbrNoList As String In source.AbbrNoList
                dest.AbbrNoList.Add(AbbrNoList)
            Next
            dest.Model = source.Model
            ' Unlike CAbbr.ConvertItem, all three ReferLicence values here come from the source
            ' instead of being fixed.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            '変換処理
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV322.Common.CCommon.GetEditFlag(source.EditFlag)

            ' The edit flag is mapped last so that it reflects the source entry's state.
            Convert = dest

        End Function
#End Region

    End Class
End Namespace
