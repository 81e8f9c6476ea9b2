Namespace Thm3Ph10ToV32.Auth
''' <summary>トラック関連情報処理クラス</summary>
Public Class CTrack

    ''' <summary>
    ''' Unityコレクション(新規)に変換後データを移行
    ''' </summary>
    Public Shared Function CreateCollection(ByVal objTigrisTrackCollection As DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.Auth.Data.CTrackDataCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection
        ' Holds only records with a non-empty track name, so it can be shorter than the source. An
        ' empty source gives an empty collection.
        Dim colRet As New DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection

        For Each objInfoOrg As DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.Auth.Data.Info.CTrackInfo In objTigrisTrackCollection
            Dim objInfoNew As New DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo
            If objInfoOrg.TrackName <> "" Then
                'トラック名が空でない場合のみ移行を行う
                colRet.Add(CTrack.ConvertItem(objInfoOrg, objInfoNew))
            End If
        Next
        Return colRet
    End Function

    ''' <summary>
    ''' Unityコレクション(既存)に変換後データを移行
    ''' </summary>
    Public Shared Function MoveCollection(ByVal objTigrisTrackCollection As DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.Auth.Data.CTrackDataCollection, _
                        ByVal objUnityTrackCollection As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                        ByVal intStartIndex As Integer) As Integer
        Dim intReplaceTargetCounter As Integer = 0
        Dim intReplaceTargetList() As Integer
        Dim intCheckListCounter As Integer = 0
        Dim intRetCount As Integer

        ' Runs only when the start index is at or before the last element. Otherwise nothing is
        ' overwritten and 0 is returned.
        If intStartIndex <= objUnityTrackCollection.Count - 1 Then
            '編集対象(ADD/MODIFY)となっているものについて個数とインデックスを求める
            For intCnt1 As Integer = intStartIndex To objUnityTrackCollection.Count - 1
                Select Case objUnityTrackCollection.Item(intCnt1).EditFlag()
                    Case DataObject.Device.Common.CEnumDefine.EEditFlag.Appended, DataObject.Device.Common.CEnumDefine.EEditFlag.Modified
                        ' The array grows by one per ADD or MODIFY slot, so it stays exactly that
                        ' long and keeps the indexes in ascending order.
                        ReDim Preserve intReplaceTargetList(intReplaceTargetCounter)
                        intReplaceTargetList(intReplaceTargetCounter) = intCnt1
                        intReplaceTargetCounter += 1
                    Case Else
                        '削除された情報と新規(Empty)の情報に対しては何もしない
                End Select
            Next
            '置換
            If intReplaceTargetCounter > 0 Then
                'ここに来る場合Unity側でADDもしくはMODIFYのフラグが立っているものに限り上書きしてもかまわない
                For Each objTigrisTrack As DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.Auth.Data.Info.CTrackInfo In objTigrisTrackCollection
                    ' Named source records are paired in order with the collected slots, the first
                    ' named record going to the lowest index. The move stops once the collected
                    ' slots are used up.
                    If objTigrisTrack.TrackName <> "" Then
                        'トラック名が空でない場合のみ移行を行う
                        If intCheckListCounter >= intReplaceTargetCounter Then Exit For
                        ConvertItem(objTigrisTrack, objUnityTrackCollection.Item(intReplaceTargetList(intCheckListCounter)))
                        ' This count is also the return value: the number of slots overwritten.
                        intCheckListCounter += 1
                    End If
                Next
            End If
        End If
        intRetCount = intCheckListCounter
        Return intRetCount
    End Function

    ''' <summary>
    ''' トラック情報の個別移行
    ''' </summary>
    ''' <param name="objTigrisTrack">変換元トラックオブジェクト</param>
    ''' <param name="objUnityTrack">変換先トラックオブジェクト</param>
    ''' <returns>変換先トラックオブジェクト</returns>
    Public Shared Function ConvertItem(ByVal _
            objTigrisTrack As DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.Auth.Data.Info.CTrackInfo, _
            ByRef objUnityTrack As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo) _
            As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo

        '新規トラック情報を返却
        With objUnityTrack
            '空情報なのか判断必要
            If objTigrisTrack.TrackName = "" Then
                ' Both callers in this class pass only named records, so from them the flag is
                ' always FM_CONVERT.
                .EditFlag = v2.DataObject.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Else
                .EditFlag = v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Modified
            End If

            'TrackSettingの作成
            'トラック名	30	TrackName	String	TrackName	70	CHECKペークタイプ
            .TrackSetting.TrackName = objTigrisTrack.TrackName
            'トラックパスワード	16	TrackPassword	String	TrackPassword	141	CHECKペークタイプ
            .TrackSetting.TrackPassword = objTigrisTrack.TrackPassword
            'MaxAllowance	MinValue	Integer	MinValue		値が入っていない
            'TotalPrint	MaxLimit	NumLimit	IsLimitOn		0 の場合は、false
            '												0 以外の場合は、true
            'TotalPrint	LimitValue	Integer	LimitValue
            If IsNumeric(objTigrisTrack.MaxAllowance) Then
                ' CInt rounds halves to even, so "2.5" gives 2 and "3.5" gives 4. A numeric string
                ' outside Integer range makes CInt throw OverflowException.
                If CInt(objTigrisTrack.MaxAllowance) = 0 Then
                    .TrackSetting.TotalPrint.IsLimitOn = False
                Else
                    .TrackSetting.TotalPrint.IsLimitOn = True
                    .TrackSetting.TotalPrint.LimitValue = CInt(objTigrisTrack.MaxAllowance)
                End If
            Else
                ' A non-numeric or zero allowance turns the limit off and leaves LimitValue at
                ' whatever the target already held.
                .TrackSetting.TotalPrint.IsLimitOn = False
            End If

            ' Colour print, black-and-white print and colour send are enabled for every track
            ' whatever the source holds.
            With .TrackSetting
                'ColorPrint	CanUse	Boolean	なし	すべて true	0
                'BwPrint	CanUse	Boolean	なし	すべて true	0
                'ColorSend	CanUse	Boolean	なし	すべて true	0
                .ColorPrint.IsPrint = True
                .BwPrint.IsPrint = True
                .ColorSend.IsSend = True
            End With
        End With
        ' This is the same object that was passed in, changed in place. MoveCollection relies on
        ' that and ignores the return value.
        Return objUnityTrack
    End Function

End Class

End Namespace
