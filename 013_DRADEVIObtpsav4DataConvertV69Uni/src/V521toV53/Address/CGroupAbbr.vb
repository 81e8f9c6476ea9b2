' Converts group abbreviation entries from V521 to V53, either one entry or a whole collection.
' The collection Convert keeps source order and calls the single-entry Convert for each item. That
' method starts from V53 defaults, copies each field explicitly and maps the edit flag last.
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V521toV53.Common

Namespace V521toV53.Address
  ''' <summary>
  ''' グループのデータコンバートを行なうクラス
  ''' [親]CAddressワークオブジェクト
  ''' [子]なし
  ''' </summary>
  Public Class CGroupAbbr
    Public Shared Function Convert( _
                              ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbrCollection _
                              ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbrCollection
      Dim ret As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbrCollection = _
              New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbrCollection()

      For Each stAbbr As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbr In sourceList
        ret.Add(CGroupAbbr.Convert(stAbbr))
      Next stAbbr

      Return ret
    End Function

    Public Shared Function Convert( _
                              ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbr _
                              ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbr

      Dim ret As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbr()
      ' Defaults go on first, so the explicit copies below take precedence over them.
      ret.SetDefault(True)


      '1.グループ短縮番号
      ret.GroupAbbrNo = source.GroupAbbrNo
      '2.名称
      ret.Name = source.Name
      '3.送信対象設定
      ret.SendGroup = source.SendGroup
      '4.短縮番号リスト
      ret.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.Parameter.CAbbrNoList()
      ' A new V53 list is filled with each number string from the source, so the result does not
      ' share the V521 list object; an empty source list leaves it empty.
      For Each abbr As String In source.AbbrNoList
        ret.AbbrNoList.Add(abbr)
      Next abbr

      '5.対応機種
      ret.Model = source.Model
      '6.閲覧権限
      ret.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
      '7.閲覧可能レベル
      ret.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
      '8.権限設定機能
      ret.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

      ' Assigned last, so the mapped flag is the final value on the result.
      ret.EditFlag = CCommon.GetEditFlag(source.EditFlag)

      Return ret
    End Function
  End Class
End Namespace
