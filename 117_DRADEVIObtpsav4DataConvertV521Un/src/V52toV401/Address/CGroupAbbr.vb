' Converts group address entries into new objects. Each object is reset by SetDefault(True), then
' takes the source's number, name, send group, member number list and model, and gets its edit
' flag mapped through Common.CCommon.GetEditFlag. The collection overload converts every entry in
' order, with no filtering.
Imports DRADEVIO.bt.psa.v4.DataObjectV521

Namespace V52toV401.Address
    ''' <summary>
    ''' [v4->v5]CGroupAbbrUnvコレクション設定変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CGroupAbbr

        ''' <summary>
        ''' [v4->v5]CGroupAbbrUnvコレクション設定変換関数
        ''' </summary>
        ''' <param name="sourceList">変換元リスト（v4）</param>
        ''' <returns>変換先リスト（v5）</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As Device.Address.CGroupAbbrCollection) _
                                                              As Device.Address.CGroupAbbrCollection

            Dim dest As New Device.Address.CGroupAbbrCollection
            For Each source As Device.Address.CGroupAbbr In sourceList
                dest.Add(CGroupAbbr.Convert(source))
            Next

            Return dest
        End Function

        ''' <summary>
        ''' [v4->v5]CGroupAbbrUnv設定変換関数
        ''' </summary>
        ''' <param name="source">変換元（v4）</param>
        ''' <returns>変換先（v5）</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As Device.Address.CGroupAbbr) As Device.Address.CGroupAbbr

            Dim dest As New Device.Address.CGroupAbbr
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' A new CAbbrNoList is created and filled one element at a time, so dest never holds
            ' the source's list object. An empty source list gives an empty list.
            dest.AbbrNoList = New Device.Address.Parameter.CAbbrNoList
            Dim AbbrNo As String
            For Each AbbrNo In source.AbbrNoList
                dest.AbbrNoList.Add(AbbrNo)
            Next

            dest.Model = source.Model

            'EditFlag
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class
End Namespace
