' Holds one authentication setting record as strings, with a data status and an edit flag, and
' gives it value comparison, cloning and an On/Off view of the track-link setting. Equals compares
' every stored field, including the time values. EqualsData compares the same set minus Time,
' TimeZone and TimeUpdate, so callers can tell a content change from a clock-only change. Copy
' produces an independent instance for editing. The XmlIgnore fields are left out when
' XmlSerializer writes the record, so after it is read back they hold their initial values.
Imports DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.Auth.[Const].CConst
Imports DRADEVIO.bt.psa.v3.PsaV1Plus.Common.CEnumDefine

Namespace Auth.Data.Info

    ' -----------------------------------------------------
    ' 認証情報クラス
    ' -----------------------------------------------------
    Public Class CAuthInfo

        ''' <summary>
        ''' Fields without an initializer start as Nothing. VB string comparison treats Nothing as
        ''' "", so Equals and EqualsData see an unset field and an empty one as the same.
        ''' </summary>
        Public AuthType As String

        Public TrackType As String

        Public ServerType As String

        Public DomainTreeName As String

        Public NDSContextName As String

        Public NoTrackPrintOn As String

        Public UserListOn As String

        Public Time As String

        Public TimeZone As String

        Public WorkWithTrack As String

        ''' <summary>
        ''' The nine extra domain names start as "" rather than Nothing. Equals, EqualsData and Copy
        ''' each list all nine by hand, so adding another slot means touching all three methods.
        ''' </summary>
        Public DomainName2 As String = ""

        Public DomainName3 As String = ""

        Public DomainName4 As String = ""

        Public DomainName5 As String = ""

        Public DomainName6 As String = ""

        Public DomainName7 As String = ""

        Public DomainName8 As String = ""

        Public DomainName9 As String = ""

        Public DomainName10 As String = ""

        ''' <summary>
        ''' MODE480_03 starts as "0" and is compared and copied like the other strings.
        ''' </summary>
        Public MODE480_03 As String = "0"

        ' データステータス
        Public DataStatus As EF_DATA_STATUS

        ' データ破棄理由・対象デバイス
        Public StatusResource As String

        ''' <summary>
        ''' XmlIgnore keeps TimeUpdate out of serialized output, so a deserialized record has False
        ''' here. Equals still compares it, so a record read back can differ from its in-memory
        ''' source on this flag alone, while EqualsData ignores it.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public TimeUpdate As Boolean = False

        ' 編集フラグ
        <System.Xml.Serialization.XmlIgnore()> _
        Public EditFlag As EDirtyFlag = EDirtyFlag.NotRegistered

        ' ----------------------------------------------
        ' 同一データかチェック
        ' ----------------------------------------------
        Public Function Equals(ByVal objAuthInfo As CAuthInfo) As Boolean

            ' Each field is checked in turn and the first mismatch returns False. A Nothing
            ' argument throws NullReferenceException on the first member access. EditFlag is not
            ' compared, so two records with the same data but different edit states are equal.
            With objAuthInfo
                If .AuthType <> Me.AuthType Then
                    Return False
                End If

                If .TrackType <> Me.TrackType Then
                    Return False
                End If

                If .ServerType <> Me.ServerType Then
                    Return False
                End If

                If .DomainTreeName <> Me.DomainTreeName Then
                    Return False
                End If

                If .NDSContextName <> Me.NDSContextName Then
                    Return False
                End If

                If .NoTrackPrintOn <> Me.NoTrackPrintOn Then
                    Return False
                End If

                If .UserListOn <> Me.UserListOn Then
                    Return False
                End If

                If .Time <> Me.Time Then
                    Return False
                End If

                If .TimeZone <> Me.TimeZone Then
                    Return False
                End If

                If .WorkWithTrack <> Me.WorkWithTrack Then
                    Return False
                End If

                If .DomainName2 <> Me.DomainName2 Then
                    Return False
                End If

                If .DomainName3 <> Me.DomainName3 Then
                    Return False
                End If

                If .DomainName4 <> Me.DomainName4 Then
                    Return False
                End If

                If .DomainName5 <> Me.DomainName5 Then
                    Return False
                End If

                If .DomainName6 <> Me.DomainName6 Then
                    Return False
                End If

                If .DomainName7 <> Me.DomainName7 Then
                    Return False
                End If

                If .DomainName8 <> Me.DomainName8 Then
                    Return False
                End If

                If .DomainName9 <> Me.DomainName9 Then
                    Return False
                End If

                If .DomainName10 <> Me.DomainName10 Then
                    Return False
                End If

                If .MODE480_03 <> Me.MODE480_03 Then
                    Return False
                End If

                ' TimeUpdate is checked here but left out of EqualsData, together with Time and
                ' TimeZone.
                If .TimeUpdate <> Me.TimeUpdate Then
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
        ' 同一データかチェック(時刻を除く)
        ' ----------------------------------------------
        Public Function EqualsData(ByVal objAuthInfo As CAuthInfo) As Boolean

            ' Same checks as Equals without Time, TimeZone and TimeUpdate. For example, two
            ' records that differ only in Time and TimeZone give False from Equals but True here.
            With objAuthInfo
                If .AuthType <> Me.AuthType Then
                    Return False
                End If

                If .TrackType <> Me.TrackType Then
                    Return False
                End If

                If .ServerType <> Me.ServerType Then
                    Return False
                End If

                If .DomainTreeName <> Me.DomainTreeName Then
                    Return False
                End If

                If .NDSContextName <> Me.NDSContextName Then
                    Return False
                End If

                If .NoTrackPrintOn <> Me.NoTrackPrintOn Then
                    Return False
                End If

                If .UserListOn <> Me.UserListOn Then
                    Return False
                End If

                If .WorkWithTrack <> Me.WorkWithTrack Then
                    Return False
                End If

                If .DomainName2 <> Me.DomainName2 Then
                    Return False
                End If

                If .DomainName3 <> Me.DomainName3 Then
                    Return False
                End If

                If .DomainName4 <> Me.DomainName4 Then
                    Return False
                End If

                If .DomainName5 <> Me.DomainName5 Then
                    Return False
                End If

                If .DomainName6 <> Me.DomainName6 Then
                    Return False
                End If

                If .DomainName7 <> Me.DomainName7 Then
                    Return False
                End If

                If .DomainName8 <> Me.DomainName8 Then
                    Return False
                End If

                If .DomainName9 <> Me.DomainName9 Then
                    Return False
                End If

                If .DomainName10 <> Me.DomainName10 Then
                    Return False
                End If

                If .MODE480_03 <> Me.MODE480_03 Then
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
        Public Function Copy() As CAuthInfo
            ' Field-by-field clone; strings are immutable, so sharing them is as good as copying.
            ' EditFlag is not assigned, so the clone starts as NotRegistered whatever the source's
            ' state.
            Dim objAuthInfo As New CAuthInfo
            With objAuthInfo
                .AuthType = Me.AuthType
                .TrackType = Me.TrackType
                .ServerType = Me.ServerType
                .DomainTreeName = Me.DomainTreeName
                .NDSContextName = Me.NDSContextName
                .NoTrackPrintOn = Me.NoTrackPrintOn
                .UserListOn = Me.UserListOn
                .Time = Me.Time
                .TimeZone = Me.TimeZone
                .WorkWithTrack = Me.WorkWithTrack
                .DomainName2 = Me.DomainName2
                .DomainName3 = Me.DomainName3
                .DomainName4 = Me.DomainName4
                .DomainName5 = Me.DomainName5
                .DomainName6 = Me.DomainName6
                .DomainName7 = Me.DomainName7
                .DomainName8 = Me.DomainName8
                .DomainName9 = Me.DomainName9
                .DomainName10 = Me.DomainName10
                .MODE480_03 = Me.MODE480_03
                .TimeUpdate = Me.TimeUpdate
                .DataStatus = Me.DataStatus
                .StatusResource = Me.StatusResource
            End With
            Return objAuthInfo

        End Function

        ' ----------------------------------------------
        ' トラック連動設定
        ' ----------------------------------------------
        Public Property IsWorkWithTrackOn() As Boolean
            Get
                ' Only "On" reads as True; Nothing, "", "Off" or any other text reads False.
                If Me.WorkWithTrack = "On" Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter only ever writes "On" or "Off". Setting False on a record whose
                ' WorkWithTrack was "" stores "Off", and Equals and EqualsData then report it as
                ' different from the unedited record.
                If value Then
                    Me.WorkWithTrack = "On"
                Else
                    Me.WorkWithTrack = "Off"
                End If
            End Set
        End Property

    End Class

End Namespace
