' Converts IP address filtering settings, meaning the admission list and the rejection list, from
' the V4.1 network model to V5.3. ConvertItem fills the destination, or creates it if needed, and
' uses ConvertList to copy each address range.
Imports DRADEVIO.bt.psa.v4.DataConvertV41.Common
Imports OldNetwork = DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network
Imports NewNetwork = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV53.Common

Namespace V41toV53.Admin

	''' <summary>
	''' IPフィルター（アドレス制限）情報クラス
	''' </summary>
	Public Class CIPFiltering

	  ''' <summary>
	  ''' 設定項目変換処理
	  ''' </summary>
	  ''' <param name="source">旧クラス</param>
	  ''' <param name="dest">新クラス</param>
    Public Shared Function ConvertItem(ByVal source As OldNetwork.CIPFiltering, ByRef dest As NewNetwork.CIPFiltering) As NewNetwork.CIPFiltering

      Dim index As Integer = 0

      ' dest is ByRef, so a newly created object is handed back through the caller's variable and
      ' is also returned.
      If dest Is Nothing Then dest = New NewNetwork.CIPFiltering

      With dest

        With .Admission
          .IsEnable = source.Admission.IsEnable
          ' Ranges are appended in source order to whatever the destination list already holds.
          ' Converting into the same object twice leaves each range in it twice.
          For index = 0 To source.Admission.AddressRangeList.Count - 1
            .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(index)))
          Next index
        End With

        With .Rejection
          .IsEnable = source.Rejection.IsEnable
          For index = 0 To source.Rejection.AddressRangeList.Count - 1
            .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(index)))
          Next index
        End With

      End With

      Return dest

    End Function

    ''' <summary>
    ''' Copies a single range: its index and its start and end addresses go into a new V5.3 object.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As OldNetwork.Parameter.CFilteringAddressRange) As NewNetwork.Parameter.CFilteringAddressRange

      Dim dest As New NewNetwork.Parameter.CFilteringAddressRange

      With dest
        .Index = sourceList.Index
        .StartAddress = sourceList.StartAddress
        .EndAddress = sourceList.EndAddress
      End With

      Return dest

    End Function

  End Class

End Namespace
