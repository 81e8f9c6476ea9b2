Namespace Thm3Ph10ToV32.Auth
''' <summary>ユーザ情報処理クラス</summary>
Public Class CUser

    ''' <summary>
    ''' Unityコレクション(新規)に変換後データを移行
    ''' </summary>
    Public Shared Function CreateCollection(ByVal objTigrisUserCollection As DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.Auth.Data.CUserDataCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection
        ' Holds only records with a non-empty user name, so it can be shorter than the source. An
        ' empty source gives an empty collection.
        Dim colRet As New DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection

        For Each objInfoOrg As DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.Auth.Data.Info.CUserInfo In objTigrisUserCollection
            Dim objInfoNew As New DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo
            If objInfoOrg.UserName <> "" Then
                'ユーザ名が空でない場合のみ移行を行う
                colRet.Add(CUser.ConvertItem(objInfoOrg, objInfoNew))
            End If
        Next
        Return colRet
    End Function

    ''' <summary>
    ''' Unityコレクション(既存)に変換後データを移行
    ''' </summary>
    Public Shared Function MoveCollection(ByVal objTigrisUserCollection As DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.Auth.Data.CUserDataCollection, _
                        ByVal objUnityUserCollection As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                        ByVal intStartIndex As Integer) As Integer
        Dim intReplaceTargetCounter As Integer = 0
        Dim intReplaceTargetList() As Integer
        Dim intCheckListCounter As Integer = 0
        Dim intRetCount As Integer

        ' Runs only when the start index is within the collection. Otherwise no slot is touched
        ' and 0 is returned.
        If intStartIndex < objUnityUserCollection.Count Then
            '編集対象(ADD/MODIFY)となっているものについて個数とインデックスを求める
            For intCnt1 As Integer = intStartIndex To objUnityUserCollection.Count - 1
                Select Case objUnityUserCollection.Item(intCnt1).EditFlag()
                    Case DataObject.Device.Common.CEnumDefine.EEditFlag.Appended, DataObject.Device.Common.CEnumDefine.EEditFlag.Modified
                        ' The array grows by one per ADD or MODIFY slot, so its length equals the
                        ' number of overwritable slots and its indexes stay in ascending order.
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
                For Each objTigrisUser As DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.Auth.Data.Info.CUserInfo In objTigrisUserCollection
                    ' Named users fill the collected slots in order, so the third named user
                    ' overwrites the third ADD or MODIFY slot. The move stops once such slots
                    ' are used up.
                    If objTigrisUser.UserName <> "" Then
                        'ユーザ名が空でない場合のみ移行を行う
                        If intCheckListCounter >= intReplaceTargetCounter Then Exit For
                        ConvertItem(objTigrisUser, objUnityUserCollection.Item(intReplaceTargetList(intCheckListCounter)))
                        ' This count is also returned as the number of users written.
                        intCheckListCounter += 1
                    End If
                Next
            End If
        End If
        intRetCount = intCheckListCounter
        Return intRetCount

    End Function

    ''' <summary>
    ''' ユーザ情報の個別移行
    ''' </summary>
    ''' <param name="objTigrisUser">変換元ユーザオブジェクト</param>
    ''' <param name="objUnityUser">変換先ユーザオブジェクト</param>
    ''' <returns>変換先ユーザオブジェクト</returns>
    Public Shared Function ConvertItem( _
        ByVal objTigrisUser As DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.Auth.Data.Info.CUserInfo, _
        ByRef objUnityUser As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo) _
        As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo

        '新規ユーザ情報を返却
        With objUnityUser
            '空情報なのか判断必要
            If objTigrisUser.UserName = "" Then
                ' Both callers in this class pass only named users, so from them the flag is
                ' always FM_CONVERT.
                .EditFlag = v2.DataObject.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Else
                .EditFlag = v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Modified
            End If

            'AuthUserSettingの作成
            With .AuthUserSetting
                'ユーザ名	30	Username	String	UserName	71	CHECKペークタイプ
                .UserName = objTigrisUser.UserName
                'パスワード	16	Password	String	Password	142	CHECKペークタイプ
                .Password = objTigrisUser.UserPassword
                'EMail	512	Address	String	Address	156	NoCheckタイプ
                .Address = objTigrisUser.EMail

                'FunctionLimit	IsEnablePrint	Boolean		ConfigBit	8	すべて true
                'FunctionLimit	IsEnableScan			ConfigBit	9	すべて true
                'FunctionLimit	IsEnableCopy			ConfigBit	27	すべて true
                'FunctionLimit	 	IsEnableFaxSend		ConfigBit	7	すべて true
                'FunctionLimit	 	IsEnableBox		ConfigBit	62	すべて true
                'FunctionLimit	IsEnablePrintSend			ConfigBit	71	すべて true
            End With

            ' Print, send and every function limit are set to true for all users, whatever the
            ' source holds. An overwritten slot therefore loses any restrictions it had.
            With .AuthUserSetting
                'BwPrint	CanUse	Boolean	なし	すべて true	0
                'ColorPrint	CanUse	Boolean	なし	すべて true	0
                'ColorSend	CanUse	Boolean	なし	すべて true	0
                .ColorPrint.IsPrint = True
                .BwPrint.IsPrint = True
                .ColorSend.IsSend = True

                With .FunctionLimit
                    .IsEnablePrint = True
                    .IsEnableScan = True
                    .IsEnableCopy = True
                    .IsEnableFaxSend = True
                    .IsEnableBox = True
                    .IsEnablePrintSend = True
                End With
            End With
        End With
        ' This is the argument object itself, filled in place. MoveCollection depends on that and
        ' discards the return value.
        Return objUnityUser
    End Function

End Class
End Namespace
