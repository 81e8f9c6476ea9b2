' Converts short-dial group entries from the V4.1 address data model to the V5.3 one. The
' collection overload walks the source in order and passes each item to the item overload, so the
' result keeps the source's count and order. The item overload starts from a defaulted V5.3 object
' and copies the fields one by one.
Imports DRADEVIO.bt.psa.v4.DataConvertV41.Common
Imports OldAddress = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address
Imports NewAddress = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV53.Common

Namespace V41toV53.Address

  ''' <summary>
  ''' 短縮グループコレクション内容コンバートモジュールクラス
  ''' </summary>
  Public Class CGroupAbbr

    ''' <summary>
    ''' 短縮グループコレクションコンバート処理
    ''' </summary>
    ''' <param name="sourceList">旧クラスコレクション</param>
    ''' <returns>新クラスコレクション</returns>
    Public Shared Function Convert(ByVal sourceList As OldAddress.CGroupAbbrCollection) As NewAddress.CGroupAbbrCollection
      Dim destList As New NewAddress.CGroupAbbrCollection
      For Each abbr As OldAddress.CGroupAbbr In sourceList
        destList.Add(Convert(abbr))
      Next
      Return destList
    End Function

    ''' <summary>
    ''' 短縮グループコレクション内容コンバート処理
    ''' </summary>
    ''' <param name="source">旧クラス</param>
    ''' <returns>新クラス</returns>
    Public Shared Function Convert(ByVal source As OldAddress.CGroupAbbr) As NewAddress.CGroupAbbr
      Dim dest As New NewAddress.CGroupAbbr

      ' Defaults are applied first, so any V5.3 member not assigned below keeps its default value
      ' rather than being left unset.
      dest.SetDefault(True)

      ' Parameter.短縮グループコレクション
      dest.GroupAbbrNo = source.GroupAbbrNo                     ' Parameter.短縮グループコレクション. Parameter.短縮グループNo
      dest.Name = source.Name                           ' Parameter.短縮グループコレクション. Parameter.名称
      dest.SendGroup = source.SendGroup
      ' A new list is built and filled entry by entry, so the destination never shares the
      ' source's list object.
      dest.AbbrNoList = New NewAddress.Parameter.CAbbrNoList                         ' Parameter.短縮グループコレクション. Parameter.短縮No リスト
      Dim strTemp As String
      For Each strTemp In source.AbbrNoList
        dest.AbbrNoList.Add(strTemp)
      Next

      dest.Model = source.Model     ' Parameter.Network-Fax設定. Parameter.Model
      ' ReferLicence itself is not replaced; only its three members are copied into the object the
      ' destination already holds.
      dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo                       ' Parameter.ライセンス設定. Parameter.Group設定時  グループ名
      dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
      dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence                 ' Parameter.ライセンス設定. Parameter.対応設定
      ' 編集フラグ
      dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

      ' The edit flag was mapped through CCommon.GetEditFlag just before this, because the two
      ' versions use separate enum types.
      Return dest

    End Function

  End Class

End Namespace
