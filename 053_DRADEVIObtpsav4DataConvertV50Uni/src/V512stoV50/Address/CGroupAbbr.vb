' Converts group address-book entries from the V512s objects into V50 objects by copying fields by
' hand. The collection overload appends one converted item per source element, in order, without
' filtering. The item overload starts from a defaulted V50 object, copies the scalar fields and
' all three reference-licence values, and rebuilds the member number list.
Option Strict On
Option Explicit On 
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V512stoV50.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common
Namespace V512stoV50.Address
Public Class CGroupAbbr

    ''' <summary>
    ''' グループアドレス帳コレクションをコンバートする
    ''' </summary>
    ''' <param name="sourceList">コンバート元のコレクション</param>
    ''' <returns>コンバート先のコレクション</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CGroupAbbrCollection _
                                             ) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbrCollection

        Convert = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbrCollection

        Dim source As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CGroupAbbr

        For Each source In sourceList
            ' Inside the function, bare Convert is the result collection, while Convert(source)
            ' calls the item overload.
            Convert.Add(Convert(source))
        Next

    End Function

    ''' <summary>
    ''' グループアドレス帳要素をコンバートする
    ''' </summary>
    ''' <param name="source">コンバート元の要素</param>
    ''' <returns>コンバート先の要素</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CGroupAbbr _
                                             ) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbr

        Convert = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbr

        Convert.SetDefault(True)

        Convert.GroupAbbrNo = source.GroupAbbrNo
        '個人＞表示名
        Convert.Name = source.Name
        '送信元
        Convert.SendGroup = source.SendGroup

        '個人＞宛先個別番号
        Convert.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.Parameter.CAbbrNoList()
        ' The member list is replaced by a new empty list and filled in source order, so an empty
        ' source list yields an empty list rather than Nothing.
        Dim strAbbrNoList As String
        For Each strAbbrNoList In source.AbbrNoList
            Convert.AbbrNoList.Add(strAbbrNoList)
        Next

        '個人＞モデル名
        Convert.Model = source.Model

        '個人＞ライセンス:参照
        Convert.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        ' ReferLicence is not created here, so it must already be non-Nothing on the new object.
        ' Unlike the individual-entry conversion, all three licence values are taken from the
        ' source.
        Convert.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        Convert.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

        Convert.EditFlag = CCommon.GetEditFlag(source.EditFlag)

    End Function

End Class
End Namespace
