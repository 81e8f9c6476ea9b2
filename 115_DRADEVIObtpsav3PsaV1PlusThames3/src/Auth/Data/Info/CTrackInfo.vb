' Holds one track record: number, name, password, limit, a CCounters set, a data status and
' edit-state flags. IsUpdateData and IsAddData classify the record from EditFlag and IsAppend so
' that it is never both. LimitOn turns MaxAllowance into the text "True" or "False". Copy and
' CopyToObject clone the record with its counters, Equals compares only the identifying and
' setting fields, and SetDefault hands the record to CTrackInfoDefault for a reset.
Imports DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.Auth.[Const].CConst
Imports DRADEVIO.bt.psa.v3.PsaV1Plus.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.Auth.[Default].Info

Namespace Auth.Data.Info

    ' -----------------------------------------------------
    ' トラック情報クラス
    ' -----------------------------------------------------
    Public Class CTrackInfo

        ' トラックNo
        Public TrackNo As String

        ' トラック名称
        Public TrackName As String

        ' トラックパスワード
        Public TrackPassword As String

        ' 上限
        Public MaxAllowance As String

        ' カウンタ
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
        ' 更新データか判断
        ' ----------------------------------------------
        Public Function IsUpdateData() As Boolean
            ' Modified counts as an update only for a record not marked IsAppend. Appended,
            ' NotRegistered and other flags give False, and IsDelete is not consulted.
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
            ' Appended is always an add, and Modified with IsAppend is an add only once TrackName
            ' is non-empty. For example, Modified with IsAppend True and TrackName "" gives False
            ' both here and in IsUpdateData, so such a row is reported as neither.
            Select Case Me.EditFlag
                Case EDirtyFlag.Appended
                    Return True
                Case EDirtyFlag.Modified
                    Select Case IsAppend
                        Case True
                            If Me.TrackName <> "" Then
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
        ' 上限値変換
        ' ----------------------------------------------
        Public Function LimitOn() As String
            ' Returns Boolean text, "True" or "False". "", Nothing and "0" give "False", and "500"
            ' gives "True". "abc" fails IsNumeric and gives "False", while "00" or "-1" pass
            ' IsNumeric and give "True", because only the literal "0" is caught.
            Select Case Me.MaxAllowance
                Case ""
                    Return False.ToString
                Case "0"
                    Return False.ToString
                Case Else
                    If IsNumeric(Me.MaxAllowance) = True Then
                        Return True.ToString
                    Else
                        Return False.ToString
                    End If
            End Select
        End Function

        ' ----------------------------------------------
        ' 同一データかチェック
        ' ----------------------------------------------
        Public Function Equals(ByVal objTrackInfo As CTrackInfo) As Boolean

            ' Counters, EditFlag, IsDelete and IsAppend are not compared, so a record whose
            ' counters changed still equals its earlier copy. The first mismatch returns False,
            ' and a Nothing argument throws NullReferenceException.
            With objTrackInfo
                If .TrackNo <> Me.TrackNo Then
                    Return False
                End If

                If .TrackName <> Me.TrackName Then
                    Return False
                End If

                If .TrackPassword <> Me.TrackPassword Then
                    Return False
                End If

                If .MaxAllowance <> Me.MaxAllowance Then
                    Return False
                End If

                If .DataStatus <> Me.DataStatus Then
                    Return False
                End If

                If .StatusResource <> Me.StatusResource Then
                    Return False
                End If
            End With

            Return True
        End Function

        ' ----------------------------------------------
        ' データコピー
        ' ----------------------------------------------
        Public Function Copy() As CTrackInfo
            ' Counters are cloned through CCounters.Copy, and EditFlag and IsAppend are carried
            ' over. IsDelete is not, so the clone starts with False.
            Dim objTrackinfo As New CTrackInfo
            With objTrackinfo
                .TrackNo = Me.TrackNo
                .TrackName = Me.TrackName
                .TrackPassword = Me.TrackPassword
                .MaxAllowance = Me.MaxAllowance
                .Counters = Me.Counters.Copy
                .EditFlag = Me.EditFlag
                .IsAppend = Me.IsAppend
                .DataStatus = Me.DataStatus
                .StatusResource = Me.StatusResource
            End With
            Return objTrackinfo
        End Function

        ' ----------------------------------------------
        ' データコピー
        ' ----------------------------------------------
        Public Function CopyToObject(ByVal objTrackInfo As CTrackInfo) As CTrackInfo
            ' Overwrites the given object's fields, replaces its Counters with a fresh clone and
            ' returns that same object. Its IsDelete is left as it was, and a Nothing target
            ' throws NullReferenceException.
            With objTrackInfo
                .TrackNo = Me.TrackNo
                .TrackName = Me.TrackName
                .TrackPassword = Me.TrackPassword
                .MaxAllowance = Me.MaxAllowance
                .Counters = Me.Counters.Copy
                .EditFlag = Me.EditFlag
                .IsAppend = Me.IsAppend
                .DataStatus = Me.DataStatus
                .StatusResource = Me.StatusResource

                Return objTrackInfo
            End With
        End Function

        ' ----------------------------------------------
        ' デフォルト設定
        ' ----------------------------------------------
        Public Sub SetDefault()
            ' Resets name, password, limit, counters and status flags in place. TrackNo and
            ' IsAppend are left unchanged.
            CTrackInfoDefault.CDefaultSetting(Me)
        End Sub

    End Class

End Namespace
