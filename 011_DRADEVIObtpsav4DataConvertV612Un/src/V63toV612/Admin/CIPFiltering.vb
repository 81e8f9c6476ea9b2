' Converts IP send/receive filtering settings from the V63 model to the V612 model. ConvertItem
' copies the enable flag of the admission and rejection sections and appends to each destination
' list a copy of every address range, built by ConvertList.
Imports DataObjectV612 = DRADEVIO.bt.psa.v4.DataObjectV612
Imports DataObjectV63 = DRADEVIO.bt.psa.v4.DataObjectV63

Namespace V63toV612.Admin
  Public Class CIPFiltering
    ''' <summary>
    ''' IP送受信制限の情報を変換する
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV63.Device.AdminSetting.Network.CIPFiltering, _
                                         ByRef dest As DataObjectV612.Device.AdminSetting.Network.CIPFiltering) As DataObjectV612.Device.AdminSetting.Network.CIPFiltering
      Dim i As Integer = 0


      ' Because dest is ByRef, a new object created here also reaches the caller.
      If dest Is Nothing Then
        dest = New DataObjectV612.Device.AdminSetting.Network.CIPFiltering
      End If

      With dest
        '========================================================
        '●通信の許可［入力］の IPアドレス範囲リスト
        '========================================================
        'IP送受信制限/送受信制限 (Admission)
        With .Admission
          .IsEnable = source.Admission.IsEnable
          '「パラメータIPアドレス範囲」の数だけ繰り返し

          For i = 0 To source.Admission.AddressRangeList.Count - 1
            ' Ranges are appended, not swapped in, so any ranges already on an existing dest stay
            ' ahead of the new ones. An empty source list makes the loop run from 0 to -1, so
            ' nothing is added.
            .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
          Next i

        End With

        '========================================================
        '●通信の拒否［出力］の IPアドレス範囲リスト
        '========================================================
        'IP送受信制限/送受信制限 (Rejection)
        With .Rejection
          .IsEnable = source.Rejection.IsEnable
          '「パラメータIPアドレス範囲」の数だけ繰り返し
          For i = 0 To source.Rejection.AddressRangeList.Count - 1
            .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
          Next i
        End With

      End With

      Return dest

    End Function


    ''' <summary>
    ''' IP送受信制限のフィルタリングの情報を繰り返し変換する。
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV63.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
      As DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
      ' Builds a new object for each range, copying only Index, StartAddress and EndAddress.
      Dim destFilteringAddressRange As New DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
      With destFilteringAddressRange
        .Index = sourceList.Index
        .StartAddress = sourceList.StartAddress
        .EndAddress = sourceList.EndAddress
      End With
      Return destFilteringAddressRange
    End Function

  End Class
End Namespace
