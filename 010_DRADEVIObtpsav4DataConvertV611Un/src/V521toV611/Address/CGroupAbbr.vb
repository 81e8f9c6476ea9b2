' Converts address group records from V521 to V611 objects by copying each field explicitly onto
' an object first set up with SetDefault(True). The collection overload converts every record in
' source order with no filtering, and each record ends with its edit flag mapped through
' GetEditFlag.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V521toV611.Common.CCommon
Imports Dev521 = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address
Imports Dev611 = DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address
Imports DevCom611 = DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common
Imports com = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common

Namespace V521toV611.Address
    ''' <summary>
    ''' 宛先グループ登録レイアウトデータ変換クラス。
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CGroupAbbr

        ''' <summary>
        ''' 登録メンバを変換し、コレクションを作成して戻す。
        ''' </summary>
        ''' <param name="sourceList">変換元オブジェクトのコレクション</param>
        ''' <returns>変換後コレクションオブジェクト</returns>
        Public Shared Function Convert(ByVal sourceList As Dev521.CGroupAbbrCollection) As Dev611.CGroupAbbrCollection
            Dim retObj As New Dev611.CGroupAbbrCollection
            For Each itemData As Dev521.CGroupAbbr In sourceList
                retObj.Add(Convert(itemData))
            Next
            Return retObj
        End Function

        ''' <summary>
        ''' 登録メンバを変換する。
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        Public Shared Function Convert(ByVal source As Dev521.CGroupAbbr) As Dev611.CGroupAbbr
            Dim dest As New Dev611.CGroupAbbr
            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A new list is built and filled string by string, so the V611 group never shares the
            ' V521 member list; an empty source list yields an empty one.
            dest.AbbrNoList = New Dev611.Parameter.CAbbrNoList
            For Each abbrNo As String In source.AbbrNoList
                dest.AbbrNoList.Add(abbrNo)
            Next

            dest.Model = source.Model
            ' All three licence values, including the group number, come from the source, unlike
            ' CAbbr.ConvertItem, which fixes the group to "0".
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            dest.EditFlag = GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class
End Namespace
