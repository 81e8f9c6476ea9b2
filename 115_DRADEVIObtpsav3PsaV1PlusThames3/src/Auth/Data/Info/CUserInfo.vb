' Holds one user record: login and mail credentials, the track the user belongs to, a limit, a
' CCounters set, a data status and edit-state flags. IsDeleteData, IsUpdateData and IsAddData
' classify the record. IsUpdateData and IsAddData are read from EditFlag and IsAppend, so they are
' never both True. Copy and CopyToObject clone the record together with its counters, Equals
' compares stored values but not counters or flags, and SetDefault passes the instance to
' CUserInfoDefault.
Imports DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.Auth.[Const].CConst
Imports DRADEVIO.bt.psa.v3.PsaV1Plus.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.Auth.[Default].Info

Namespace Auth.Data.Info

    ' -----------------------------------------------------
    ' ユーザ情報クラス
    ' -----------------------------------------------------
    Public Class CUserInfo

        ' ユーザNo
        Public UserNo As String

        ' ユーザ名
        Public UserName As String

        ' ユーザパスワード
        Public UserPassword As String

        ' EMail
        Public EMail As String

        ' SMTPAuthユーザ名
        Public SMTPAuthUser As String

        ' SMTPAuthユーザパスワード
        Public SMTPAuthUserPWD As String

        ' POPユーザ名
        Public POPAuthUser As String

        ' POPユーザパスワード
        Public POPAuthUserPWD As String

        ' 所属トラックNo
        Public BelongTrackNo As String

        ' 所属トラック名
        Public BelongTrackName As String

        ' 上限
        Public MaxAllowance As String

        ' カウンタ情報
        Public Counters As New CCounters

        ' データステータス
        Public DataStatus As EF_DATA_STATUS

        ' データ破棄理由・対象デバイス
        Public StatusResource As String

        ' 編集フラグ
        <System.Xml.Serialization.XmlIgnore()> _
        Public EditFlag As EDirtyFlag = EDirtyFlag.NotRegistered

        ' 削除フラグ
        <System.Xml.Serialization.XmlIgnore()> _
        Public IsDelete As Boolean = False

        ' 追加フラグ
        <System.Xml.Serialization.XmlIgnore()> _
        Public IsAppend As Boolean

        ' ----------------------------------------------
        ' 削除データか判断
        ' ----------------------------------------------
        Public Function IsDeleteData() As Boolean
            ' Reads only IsDelete, and EditFlag plays no part. A record marked deleted can
            ' therefore also report True from IsUpdateData or IsAddData.
            Return IsDelete
        End Function

        ' ----------------------------------------------
        ' 更新データか判断
        ' ----------------------------------------------
        Public Function IsUpdateData() As Boolean
            ' True only for Modified with IsAppend False; Appended, NotRegistered and any other
            ' flag give False.
            Select Case Me.EditFlag
                Case EDirtyFlag.Modified
                    If IsAppend = False Then
                        Return True
                    Else
                        Return False
                    End If
                Case Else
                    Return False
            End Select
        End Function

        ' ----------------------------------------------
        ' 追加データか判断
        ' ----------------------------------------------
        Public Function IsAddData() As Boolean
            ' Appended is always an add, and Modified with IsAppend needs a non-empty UserName.
            ' For example, Modified with IsAppend True and UserName "" is reported by neither this
            ' method nor IsUpdateData.
            Select Case Me.EditFlag
                Case EDirtyFlag.Appended
                    Return True
                Case EDirtyFlag.Modified
                    Select Case IsAppend
                        Case True
                            If Me.UserName <> "" Then
                                Return True
                            Else
                                Return False
                            End If
                        Case False
                            Return False
                    End Select
                Case Else
                    Return False
            End Select
        End Function

        ' ----------------------------------------------
        ' 同一データかチェック
        ' ----------------------------------------------
        Public Function Equals(ByVal objUserInfo As CUserInfo) As Boolean

            ' Checks the stored fields, including both mail credential pairs and BelongTrackName,
            ' and the first mismatch returns False. Counters, EditFlag, IsDelete and IsAppend are
            ' not compared. Nothing and "" match under VB string comparison, and a Nothing
            ' argument throws NullReferenceException.
            With objUserInfo
                If .UserNo <> Me.UserNo Then
                    Return False
                End If

                If .UserName <> Me.UserName Then
                    Return False
                End If

                If .UserPassword <> Me.UserPassword Then
                    Return False
                End If

                If .EMail <> Me.EMail Then
                    Return False
                End If

                If .SMTPAuthUser <> Me.SMTPAuthUser Then
                    Return False
                End If

                If .SMTPAuthUserPWD <> Me.SMTPAuthUserPWD Then
                    Return False
                End If

                If .POPAuthUser <> Me.POPAuthUser Then
                    Return False
                End If

                If .POPAuthUserPWD <> Me.POPAuthUserPWD Then
                    Return False
                End If

                If .BelongTrackNo <> Me.BelongTrackNo Then
                    Return False
                End If

                If .BelongTrackName <> Me.BelongTrackName Then
                    Return False
                End If

                If .DataStatus <> Me.DataStatus Then
                    Return False
                End If

                If .StatusResource <> Me.StatusResource Then
                    Return False
                End If

                If .MaxAllowance <> Me.MaxAllowance Then
                    Return False
                End If
            End With
            Return True
        End Function

        ' ----------------------------------------------
        ' データコピー
        ' ----------------------------------------------
        Public Function Copy() As CUserInfo
            ' Counters are cloned through CCounters.Copy, so the copy's counters can change
            ' separately from the source's. EditFlag and IsAppend are carried over, but IsDelete
            ' is not, so the clone starts with False.
            Dim objUserinfo As New CUserInfo
            With objUserinfo
                .UserNo = Me.UserNo
                .UserName = Me.UserName
                .UserPassword = Me.UserPassword
                .EMail = Me.EMail
                .SMTPAuthUser = Me.SMTPAuthUser
                .SMTPAuthUserPWD = Me.SMTPAuthUserPWD
                .POPAuthUser = Me.POPAuthUser
                .POPAuthUserPWD = Me.POPAuthUserPWD
                .BelongTrackNo = Me.BelongTrackNo
                .BelongTrackName = Me.BelongTrackName
                .MaxAllowance = Me.MaxAllowance
                .Counters = Me.Counters.Copy
                .EditFlag = Me.EditFlag
                .IsAppend = Me.IsAppend
                .DataStatus = Me.DataStatus
                .StatusResource = Me.StatusResource
            End With
            Return objUserinfo

        End Function

        ' ----------------------------------------------
        ' データコピー
        ' ----------------------------------------------
        Public Function CopyToObject(ByVal objUserInfo As CUserInfo) As CUserInfo

            ' Overwrites the target's fields and returns that same object, giving it a fresh
            ' Counters clone. The target's IsDelete is untouched, and a Nothing target throws
            ' NullReferenceException.
            With objUserInfo
                .UserNo = Me.UserNo
                .UserName = Me.UserName
                .UserPassword = Me.UserPassword
                .EMail = Me.EMail
                .SMTPAuthUser = Me.SMTPAuthUser
                .SMTPAuthUserPWD = Me.SMTPAuthUserPWD
                .POPAuthUser = Me.POPAuthUser
                .POPAuthUserPWD = Me.POPAuthUserPWD
                .BelongTrackNo = Me.BelongTrackNo
                .BelongTrackName = Me.BelongTrackName
                .MaxAllowance = Me.MaxAllowance
                .Counters = Me.Counters.Copy
                .EditFlag = Me.EditFlag
                .IsAppend = Me.IsAppend
                .DataStatus = Me.DataStatus
                .StatusResource = Me.StatusResource
                Return objUserInfo
            End With

        End Function

        ' ----------------------------------------------
        ' デフォルト設定
        ' ----------------------------------------------
        Public Sub SetDefault()
            ' This instance is passed by reference to CUserInfoDefault, so the reset happens in
            ' place and callers keep their existing object.
            CUserInfoDefault.CDefaultSetting(Me)
        End Sub

    End Class

End Namespace
