Imports DRADEVIO.PSA.Common
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address
Imports DRADEVIO.PSA.ABU.Data.Info
Imports DRADEVIO.PSA.ABU.Data
Imports DRADEVIO.PSA.Device
Imports DRADEVIO.PSA.ABU.[Default]
Imports DRADEVIO.PSA.ABU.[Const].ABUEnum

Namespace UnityToUnity.V2toV1.Address

''' <summary>
''' グループアドレス帳変換クラス
''' </summary>
''' <remarks></remarks>
Public Class CGroup

    ''' <summary>
    '''   アドレス帳データを作成する
    ''' </summary>
    ''' <param name="objV2GroupAbbrCollection">[IN]V2アドレス帳情報</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function CreateCollection(ByVal objV2GroupAbbrCollection As CGroupAbbrCollection) As GroupDataCollection

        'アドレス帳データコレクションクラス
        Dim objV1GroupAbbrCollection As New GroupDataCollection

        '全アドレス帳において処理
        For Each objV2GroupAbbr As CGroupAbbr In objV2GroupAbbrCollection

            'アドレス帳
            objV1GroupAbbrCollection.Add(ConvertItem(objV2GroupAbbr))
        Next
        Return objV1GroupAbbrCollection

    End Function

    ''' <summary>
    ''' アドレス帳単位データを作成する
    ''' </summary>
    ''' <param name="objV2GroupAbbr">[IN]V2アドレス帳情報</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function ConvertItem(ByVal objV2GroupAbbr As CGroupAbbr) As Group

        'アドレス帳単位のデータクラス
        Dim objV1GroupAbbr As New Group

        ' # ループ変数
        Dim iCnt As Integer

        'アドレス帳単位
        With objV1GroupAbbr

            'V1仕様に変換
            '必要項目設定

            .Entry = True

            ' A source flagged Modified becomes Edit and one flagged Deleted becomes None. Any
            ' other source flag leaves the new Group's flag as constructed.
            Select Case objV2GroupAbbr.EditFlag
                Case bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Modified
                    .EditFlag = CEnumDefine.EDirtyFlag.Edit
                Case bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Deleted
                    .EditFlag = CEnumDefine.EDirtyFlag.None
            End Select
            .GroupAbbrNo = objV2GroupAbbr.GroupAbbrNo
            .Name = objV2GroupAbbr.Name
            .SendGroup = GetSendGroup(objV2GroupAbbr.SendGroup)

            'メンバーアドレス帳No
            If objV2GroupAbbr.AbbrNoList.Count > 0 Then
                ' 配列の指示は要素数。−１指定
                ReDim .AbbrNoList(objV2GroupAbbr.AbbrNoList.Count - 1)

                ' Copies members in order. ReDim took the upper bound Count - 1, so three members
                ' fill indices 0 to 2. With no members this block is skipped and AbbrNoList stays
                ' as the new Group holds it.
                For iCnt = 0 To objV2GroupAbbr.AbbrNoList.Count - 1
                    .AbbrNoList(iCnt) = objV2GroupAbbr.AbbrNoList(iCnt)
                Next
            End If

        End With

        'アドレス帳単位データを返す
        Return objV1GroupAbbr
    End Function

    ''' <summary>
    ''' Stringの送信機能値をESendGroupに変換する
    ''' </summary>
    ''' <param name="strSendGroupV2"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function GetSendGroup(ByVal strSendGroupV2 As String) As ESendGroup

        Select Case strSendGroupV2
            Case "Scan"
                Return ESendGroup.Scan
            Case "Fax"
                Return ESendGroup.Fax
            ' Any other text, including "scan" or "fax" in lower case, maps to None instead of
            ' failing.
            Case Else
                Return ESendGroup.None
        End Select
    End Function
End Class
End Namespace
