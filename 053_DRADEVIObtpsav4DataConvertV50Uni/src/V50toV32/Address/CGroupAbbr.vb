' Converts V50 group-abbreviation entries into V32 ones. The collection overload converts every
' item in order with no filtering by calling the single-item overload. That overload starts from
' SetDefault(True) values, copies the fields one by one, and maps EditFlag through
' CCommon.GetEditFlag.
Namespace V50toV32.Address

    Public Class CGroupAbbr


        ''' <summary>
        ''' GroupAbbrCollectionを変換する
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns></returns>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CGroupAbbrCollection
            Dim list As New DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CGroupAbbrCollection
            For Each source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbr In sourceList
                '変換を行って、Listに追加
                list.Add(Convert(source))
            Next
            Return list
        End Function

        ''' <summary>
        ''' GroupAbbrCollectionの内の1件を変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CGroupAbbr
            Dim dest As New DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CGroupAbbr()


            'デフォルト値を設定してからコピーする
            dest.SetDefault(True)
            'Copy
            dest.GroupAbbrNo = source.GroupAbbrNo                               '番号任意枝番 
            dest.Name = source.Name                                             '番号任意枝番 
            dest.SendGroup = source.SendGroup                                   '送信グループ 
            ' AbbrNoList is replaced by a new list rather than appended to, so any list set by
            ' SetDefault is discarded. Source numbers are added in order, duplicates included, and
            ' an empty source list gives an empty list.
            dest.AbbrNoList = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.Parameter.CAbbrNoList()
            With dest.AbbrNoList
                For Each Item As String In source.AbbrNoList
                    .Add(Item)
                Next
            End With
            dest.Model = source.Model                           '登録機種

            ' All three licence fields come from the source here, whereas CAbbr.ConvertItem fixes
            ' UseReferLicence and ReferGroupNo.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            'Edit
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV32.Common.CCommon.GetEditFlag(source.EditFlag)

            Convert = dest
        End Function

    End Class

End Namespace
