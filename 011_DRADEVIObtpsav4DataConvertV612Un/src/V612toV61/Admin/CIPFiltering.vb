' Copies V612 IP filtering settings (admission and rejection lists of address ranges) into V61
' objects. ConvertItem fills or creates the destination and uses ConvertList for each range, which
' copies the index and the start and end addresses.
Namespace V612toV61.Admin
  ''' <summary>
  ''' 機器設定 管理者設定類/ネットワーク設定を校正する
  ''' </summary>
  ''' <remarks></remarks>
  Public Class CIPFiltering

#Region "Methods"
    ''' <summary>
    ''' 機器設定 - 管理者設定の校正
    ''' </summary>
    ''' <param name="source">機器設定により入手した管理者設定 ファイル>読込>校正>設定にてセットデータ</param>
    ''' <param name="dest">設定ファイル</param>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV612.Device.AdminSetting.Network.CIPFiltering, _
                                       ByRef dest As DataObjectV61.Device.AdminSetting.Network.CIPFiltering) As DataObjectV61.Device.AdminSetting.Network.CIPFiltering
      ' The same counter is reused for the admission loop and then the rejection loop.
      Dim iIndex As Integer = 0
      If dest Is Nothing Then
        dest = New DataObjectV61.Device.AdminSetting.Network.CIPFiltering
      End If

      With dest
        ' アクセス制御
        With .Admission
          .IsEnable = source.Admission.IsEnable
          ' Ranges are appended to the destination's existing list. If dest is passed in already
          ' holding ranges, those stay and the converted ones follow them in source order. An
          ' empty source list adds nothing.
          For iIndex = 0 To source.Admission.AddressRangeList.Count - 1
            .AddressRangeList.Add(DataConvertV612.UnityToUnity.V612toV61.Admin.CIPFiltering.ConvertList(source.Admission.AddressRangeList.Item(iIndex)))
          Next iIndex
        End With
        ' アクセス拒否
        With .Rejection
          .IsEnable = source.Rejection.IsEnable
          For iIndex = 0 To source.Rejection.AddressRangeList.Count - 1
            .AddressRangeList.Add(DataConvertV612.UnityToUnity.V612toV61.Admin.CIPFiltering.ConvertList(source.Rejection.AddressRangeList.Item(iIndex)))
          Next iIndex
        End With
      End With

      Return dest
    End Function
    ''' <summary>機器設定(IPフィルター)Listを校正するメソッド</summary>
    ''' <param name="sourceList">機器設定(IPフィルター)Listを</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
      ' Returns a new range object each time, so the source and destination lists share no range
      ' instances.
      Dim resultEntity As New DataObjectV61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

      With resultEntity
        .Index = sourceList.Index
        .StartAddress = sourceList.StartAddress
        .EndAddress = sourceList.EndAddress
      End With

      Return resultEntity
    End Function
#End Region

  End Class

End Namespace
