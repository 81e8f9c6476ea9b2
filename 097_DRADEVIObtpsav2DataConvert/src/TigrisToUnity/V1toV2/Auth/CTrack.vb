Option Explicit On 
Option Strict On

Imports DRADEVIO.PSA.Tigris.Auth.Data
Imports DRADEVIO.PSA.Tigris.Auth.Data.Info

Namespace TigrisToUnity.V1toV2.Auth

  ''' <summary>
  ''' Trackのコレクション
  ''' </summary>
  ''' <remarks></remarks>
  Public Class CTrack

#Region "作成"
    ''' <summary>
    ''' collection作成
    ''' </summary>
    ''' <param name="objTigrisTrackCollection">Tigrisのデータ</param>
    ''' <returns>Unityのデータ</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal objTigrisTrackCollection As CTrackDataCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection

      ' 変換先データの型
      Dim objUnityTrackCollection As New DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection
      Dim objUnityTrack As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo

      ' 順次、変換
      For Each objTigrisTrack As CTrackInfo In objTigrisTrackCollection
        ' 変換先データ作成
        objUnityTrack = New DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo()

        ' 操作権限に応じた変換
        If objTigrisTrack.TrackName <> "" Then
          ' Entries with an empty or Nothing name are skipped, so the result can be shorter than
          ' the source.
          objUnityTrackCollection.Add(ConvertItem(objTigrisTrack, objUnityTrack))
        End If

      Next

      Return objUnityTrackCollection

    End Function
#End Region

#Region "移動"
    ''' <summary>
    ''' collectionの内容を変更する
    ''' </summary>
    ''' <param name="objTigrisTrackCollection">Tigrisのcollection</param>
    ''' <param name="objUnityTrackCollection">Unityのcollection</param>
    ''' <returns>変換数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal objTigrisTrackCollection As CTrackDataCollection, _
          ByVal objUnityTrackCollection As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
          ByVal intStartIndex As Integer) As Integer
      Dim i As Integer

      Dim intInvalidIndex() As Integer = Nothing

      Dim intChangeCount As Integer = 0
      Dim intCollectionCount As Integer = 0
      ' 新規追加済みの件数を除くための値

      ' 新しい分のみ調査
      With objUnityTrackCollection
        If intStartIndex <= .Count - 1 Then
          For i = intStartIndex To .Count - 1
            Select Case .Item(i).EditFlag
              Case DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.NotRegistered, DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Registered
                ' 変換元が無効な場合は除く
              Case Else
                Continue For
            End Select
            ' Records, in order, the index of each NotRegistered or Registered slot from
            ' intStartIndex on.
            ReDim Preserve intInvalidIndex(intChangeCount)
            intInvalidIndex(intChangeCount) = i
            intChangeCount += 1
          Next

          If intChangeCount > 0 Then
            ' Source entries with a non-empty name fill the recorded slots in order, and the
            ' number of slots written is returned. Each filled slot becomes Modified, so a later
            ' run does not pick it again.
            For Each objTigrisTrack As CTrackInfo In objTigrisTrackCollection
              If objTigrisTrack.TrackName <> "" Then
                If intCollectionCount >= intChangeCount Then Exit For
                ' 変換元・先が無効でないものだけ
                ConvertItem(objTigrisTrack, _
                      .Item(intInvalidIndex(intCollectionCount)))
                intCollectionCount += 1
              End If
            Next
          End If
        End If
      End With
      ' End 新しい分のみ調査

      Return intCollectionCount
    End Function
#End Region

#Region "データ移行"
    ''' <summary>
    ''' データ変換
    ''' </summary>
    ''' <param name="objTigrisTrack">Tigrisのデータ</param>
    ''' <param name="objUnityTrack">Unityのデータ</param>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal objTigrisTrack As CTrackInfo, _
          ByRef objUnityTrack As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo

      With objUnityTrack
        ' EditFlag反映
        If objTigrisTrack.TrackName = "" Then
          ' In VB, a name that is empty or Nothing compares equal to "". Both callers skip such
          ' entries, so from them the flag is always Modified.
          .EditFlag = DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Deleted
        Else
          .EditFlag = DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Modified
        End If

        ' 名称
        .TrackSetting.TrackName = objTigrisTrack.TrackName
        ' パスワード
        .TrackSetting.TrackPassword = objTigrisTrack.TrackPassword

        ' 全台数制限
        If IsNumeric(objTigrisTrack.MaxAllowance) Then
          ' 数値として入っている場合のみ制限をかける
          If CInt(objTigrisTrack.MaxAllowance) = 0 Then
            ' 0が設定されていた場合は無制限とする
            .TrackSetting.TotalPrint.IsLimitOn = False
          Else
            ' 0以外の数値が入っていた場合は制限値をかける
            .TrackSetting.TotalPrint.IsLimitOn = True
            ' IsNumeric accepts forms such as "1.5", and CInt rounds to even, so "1.5" and "2.5"
            ' both give 2. A value that rounds to 0 was already treated as no limit above. A value
            ' outside the Integer range throws OverflowException.
            .TrackSetting.TotalPrint.LimitValue = CInt(objTigrisTrack.MaxAllowance)
          End If
        Else
          ' 数値型に変換できない値が入っていた場合は無制限とする
          .TrackSetting.TotalPrint.IsLimitOn = False
        End If

        ' 制限にかかわらず許可するようにする
        ' color/blackPrint, color send 
        With .TrackSetting
          ' Color print, black-and-white print and color send are always allowed, whatever the
          ' source entry held.
          .ColorPrint.IsPrint = True
          .BwPrint.IsPrint = True
          .ColorSend.IsSend = True
        End With
      End With


      Return objUnityTrack
    End Function

#End Region

  End Class

End Namespace
