' Converts GroupAbbr entries from the V511s device model to the V611 one, either one item at a
' time or a whole collection in source order. Each item starts from defaults and then has its
' fields copied explicitly, including every refer-licence field and a rebuilt AbbrNoList.
Imports Device = DRADEVIO.bt.psa.v4.DataObjectV511s.Device
Imports [Object] = DRADEVIO.bt.psa.v4.DataObjectV611.Device

Namespace V511stoV611.Address

    ''' <summary>
    ''' GroupAbbrオブジェクトのデータ変換を行います。
    ''' </summary>
    Public Class CGroupAbbr

        ''' <summary>
        ''' GroupAbbrコレクションオブジェクトのデータ変換を行います。
        ''' </summary>
        ''' <param name="sourceList">GroupAbbrコレクションオブジェクト</param>
        ''' <returns>GroupAbbrコレクションオブジェクト</returns>
        Public Shared Function Convert(ByVal sourceList As Device.Address.CGroupAbbrCollection) As [Object].Address.CGroupAbbrCollection

            Dim destList As New [Object].Address.CGroupAbbrCollection()

            For Each source As Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(source))
            Next

            Return destList

        End Function

        ''' <summary>
        ''' GroupAbbrオブジェクトのデータ変換を行います。
        ''' </summary>
        ''' <param name="source">GroupAbbr(コンバート元)</param>
        ''' <returns>GroupAbbr(コンバート先)</returns>
        Public Shared Function Convert(ByVal source As Device.Address.CGroupAbbr) As [Object].Address.CGroupAbbr

            Dim dest As New [Object].Address.CGroupAbbr()
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' A new list is built and filled one entry at a time, so the destination never shares
            ' the source's list object. An empty source list gives an empty list.
            dest.AbbrNoList = New [Object].Address.Parameter.CAbbrNoList()
            For Each item As String In source.AbbrNoList
                dest.AbbrNoList.Add(item)
            Next

            dest.Model = source.Model

            ' All three refer-licence values are carried over unchanged, unlike CAbbr.ConvertItem,
            ' which fixes UseReferLicence and ReferGroupNo.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class

End Namespace
