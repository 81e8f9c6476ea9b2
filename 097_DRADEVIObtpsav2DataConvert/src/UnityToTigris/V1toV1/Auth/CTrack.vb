' Converts Unity track settings into Tigris CTrackInfo records, either as a new collection or by
' overwriting pending slots of an existing one. CreateCollection and MoveCollection both take only
' source tracks flagged New, Undefined or Modified, and pass each one to ConvertItem. ConvertItem
' resets the target with SetDefault, turns its pending flag into a settled one, and copies the
' name, password and total print limit. MoveCollection depends on that flag change, so a slot
' filled once is no longer ToBeAdded or ToBeModified on a later run.
Option Explicit On 
Option Strict On

Imports DRADEVIO.PSA.Tigris.Auth.Data
Imports DRADEVIO.PSA.Tigris.Auth.Data.Info

Namespace UnityToTigris.V1toV1.Auth

  ''' <summary>
  ''' TrackのCollection作成クラス
  ''' </summary>
  ''' <remarks></remarks>
  ''' <create>2009.01.19</create>
  ''' <update></update>
  Public Class CTrack

#Region "作成"
    ''' <summary>
    ''' collection作成
    ''' </summary>
    ''' <param name="objUnityTrackCollection">Unityのデータ</param>
    ''' <returns>Tigrisのデータ</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal objUnityTrackCollection As DRADEVIO.PSA.User.Data.TrackInfoDataCollection) As CTrackDataCollection

      ' 変換先データの型
      Dim objTigrisTrackCollection As New CTrackDataCollection
      Dim objTigrisTrack As CTrackInfo


      ' 順次、変換
      For Each objUnityTrack As DRADEVIO.PSA.User.Data.Info.TrackInfo In objUnityTrackCollection

        ' A target is created for every source track, even when the flag filter then drops it;
        ' such targets are simply discarded.
        objTigrisTrack = New CTrackInfo()

        Select Case objUnityTrack.EditFlag
          Case DRADEVIO.PSA.Common.CEnumDefine.EDirtyFlag.New, DRADEVIO.PSA.Common.CEnumDefine.EDirtyFlag.Undefined, DRADEVIO.PSA.Common.CEnumDefine.EDirtyFlag.Modified
            objTigrisTrackCollection.Add(ConvertItem(objUnityTrack, objTigrisTrack))
        End Select

      Next

      ' Accepted tracks keep their source order, and an empty source gives an empty collection.
      Return objTigrisTrackCollection

    End Function
#End Region

#Region "移動"
    ''' <summary>
    ''' collectionの内容を変更する
    ''' </summary>
    ''' <param name="objUnityTrackCollection">Unityのcollection</param>
    ''' <param name="objTigrisTrackCollection">Tigrisのcollection</param>
    ''' <returns>変換数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal objUnityTrackCollection As DRADEVIO.PSA.User.Data.TrackInfoDataCollection, _
           ByVal objTigrisTrackCollection As CTrackDataCollection, _
           ByVal intStartIndex As Integer) As Integer
      Dim i As Integer

      Dim intInvalidIndex() As Integer = Nothing

      Dim intChangeCount As Integer = 0
      Dim intCollectionCount As Integer = 0
      ' 新規追加済みの件数を除くための値

      ' 新しい分のみ調査する
      With objTigrisTrackCollection
        ' A start index past the end, or an empty target, skips all work and returns 0.
        If intStartIndex <= .Count - 1 Then
          For i = intStartIndex To .Count - 1
            Select Case .Item(i).EditFlag
              ' Example: with Count 4, intStartIndex 1 and flags ToBeAdded, Modified, ToBeModified
              ' at indexes 1 to 3, the recorded slots are [1, 3].
              Case DRADEVIO.PSA.Common.CEnumDefine.EDirtyFlag.ToBeAdded, DRADEVIO.PSA.Common.CEnumDefine.EDirtyFlag.ToBeModified
                ' 変換元と変換先が無効な場合は除く
              Case Else
                Continue For
            End Select
            ReDim Preserve intInvalidIndex(intChangeCount)
            intInvalidIndex(intChangeCount) = i
            intChangeCount += 1
          Next

          If intChangeCount > 0 Then
            ' Accepted sources fill the recorded slots one to one, in order. Extra sources are
            ' ignored, and unused slots stay untouched.
            For Each objUnityTrack As DRADEVIO.PSA.User.Data.Info.TrackInfo In objUnityTrackCollection

              Select Case objUnityTrack.EditFlag
                Case DRADEVIO.PSA.Common.CEnumDefine.EDirtyFlag.New, DRADEVIO.PSA.Common.CEnumDefine.EDirtyFlag.Undefined, DRADEVIO.PSA.Common.CEnumDefine.EDirtyFlag.Modified
                  ' 追加・編集の場合のみ
                  If intCollectionCount >= intChangeCount Then Exit For
                  ConvertItem(objUnityTrack, _
                        objTigrisTrackCollection.Item(intInvalidIndex(intCollectionCount)))
                  intCollectionCount += 1
              End Select

            Next
          End If
        End If

      End With

      Return intCollectionCount
    End Function
#End Region


#Region "データ移行"
    ''' <summary>
    ''' データ変換
    ''' </summary>
    ''' <param name="objUnityTrack">Unityのデータ</param>
    ''' <param name="objTigrisTrack">Tigrisのデータ</param>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal objUnityTrack As DRADEVIO.PSA.User.Data.Info.TrackInfo, _
          ByRef objTigrisTrack As CTrackInfo) As CTrackInfo

      ' SetDefault runs before anything is copied, so any field not set below ends up as
      ' SetDefault leaves it, not as the slot held it.
      With objTigrisTrack
        'データの初期化
        .SetDefault()

        ' EditModeクリア
        Select Case .EditFlag
          ' ToBeModified becomes Modified and ToBeAdded becomes New; any other flag is left
          ' unchanged.
          Case DRADEVIO.PSA.Common.CEnumDefine.EDirtyFlag.ToBeModified
            .EditFlag = DRADEVIO.PSA.Common.CEnumDefine.EDirtyFlag.Modified
          Case DRADEVIO.PSA.Common.CEnumDefine.EDirtyFlag.ToBeAdded
            .EditFlag = DRADEVIO.PSA.Common.CEnumDefine.EDirtyFlag.New
        End Select


        ' Track名
        .TrackName = objUnityTrack.TrackSetting.TrackName
        ' Track_パスワード
        .TrackPassword = objUnityTrack.TrackSetting.TrackPassword

        ' 全印刷
        If CBool(objUnityTrack.TrackSetting.LimitOn) Then
          ' When LimitOn is true, the limit is copied as is. Otherwise "0" is stored, which the
          ' Tigris-to-Unity track conversion reads as no limit. A track with LimitOn true and a
          ' limit of "0" also ends up unlimited after a round trip.
          .MaxAllowance = objUnityTrack.TrackSetting.TotalPrint.Limit
        Else
          .MaxAllowance = "0"
        End If
      End With

      ' This is the object that was passed in, returned so that CreateCollection can add it
      ' directly.
      Return objTigrisTrack
    End Function
#End Region

  End Class

End Namespace
