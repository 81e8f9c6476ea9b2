' Converts group address entries from the Ver5.3 data objects to the Ver3.1 ones, either one at a
' time or as a whole collection. The collection overload walks the source in order and passes each
' item to the single-item overload. That overload starts from a defaulted Ver3.1 object, copies
' the base fields, the member number list, the model and the licence settings, and then translates
' the edit flag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataConvertV23
Imports DRADEVIO.bt.psa.v4.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V53toV31.Common

Namespace V53toV31.Address

    '*********************************************************************
    ' <summary>
    ' データオブジェクト(Ver5.3→Ver3.1)グループ登録
    ' </summary>
    '*********************************************************************
    Public Class CGroupAbbr

        '///////////////////////////////////////////////////////////////////////
#Region "Collection"
        '*********************************************************************
        ' <summary>
        ' 変換します。
        ' </summary>
        ' 
        ' <param name="sourceList">複製元のコレクション</param>
        ' <returns>複製後のコレクション</returns>
        ' <remarks></remarks>
        '*********************************************************************
        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CGroupAbbrCollection) As DataObjectV31.Device.Address.CGroupAbbrCollection
            ' Items are added in source order, so positions in the result match the source, and an
            ' empty source gives an empty collection.
            Dim destList As New DataObjectV31.Device.Address.CGroupAbbrCollection
            For Each source As DataObjectV53.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(source))
            Next

            Return destList
        End Function

#End Region


#Region "Single"

        '*********************************************************************
        ' <summary>
        ' 変換します。
        ' </summary>
        ' 
        ' <param name="source">複製元</param>
        ' <returns>複製後</returns>
        ' <remarks></remarks>
        '*********************************************************************
        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CGroupAbbr) As DataObjectV31.Device.Address.CGroupAbbr
            Dim dest As New DataObjectV31.Device.Address.CGroupAbbr


            ' Defaults are set first so that any Ver3.1 field with no Ver5.3 counterpart keeps its
            ' default value instead of being left unset.
            dest.SetDefault(True)
            '　ベース
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A new list replaces the default one and each number string is added one at a time,
            ' so the result never shares its list object with the source.
            dest.AbbrNoList = New DataObjectV31.Device.Address.Parameter.CAbbrNoList
            For Each abbrNo As String In source.AbbrNoList
                dest.AbbrNoList.Add(abbrNo)
            Next
            dest.Model = source.Model

            ' 機器ライセンス
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            'EditFlag　使わなくても正しく取得できる？
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

#End Region

    End Class
End Namespace
