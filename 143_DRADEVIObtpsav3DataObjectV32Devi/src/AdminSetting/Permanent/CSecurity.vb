' Holds a device's permanent security settings: security and administrator levels, hard disk
' password, erase and encryption choices, display options, and two nested objects for log
' inspection and hold-box jobs. Most choices are stored as strings so that the XML carries their
' text, and a few helpers turn those strings into Booleans for callers. Copy and Equals walk the
' eleven stored members in the same order, each nested object using its own Copy or Equals.
' IsHddEncipher reads and writes the same field as HddEncipher, so the two are two views of one
' value.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent

    <Global.System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV32.Device.AdminSetting.Permanent")> _
    Public Class CSecurity

        ''' <summary>
        ''' The defaults are SecurityLevel_None and AdminSettingLevel_None from the constants below,
        ''' and "Mode1" for the overwrite erase. The two Boolean-like strings start as CStr(False),
        ''' which gives "False".
        ''' </summary>
        Private mySecurityLevel As String = Me.SecurityLevel_None
        Private myHddPassword As String = String.Empty
        Private myHddOverwriteErase As String = "Mode1"
        Private myHddTemporaryOverwrite As New CHddTemporaryOverwrite
        Private myAdminSettingLevel As String = Me.AdminSettingLevel_None
        Private myPasswordAgreement As String = CStr(False)
        Private myHddEncipher As String = CStr(False)
        ''' <summary>
        ''' These two start empty, not Nothing, so Equals can call String.Equals on them in a new
        ''' instance.
        ''' </summary>
        Private myPrivateInfoDisplay As String = ""
        Private myCommunicationHistoryDisplay As String = ""
        Private myInspectLog As New CInspectLog
        Private myHoldBoxJob As New CHoldBoxJob

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Strings are assigned directly, and the three nested objects go through their own Copy.
        ''' The copy's HddTemporaryOverwrite, InspectLog and HoldBoxJob are whatever those Copy
        ''' methods return.
        ''' </summary>
        Public Function Copy() As CSecurity
            Dim outPut As New CSecurity
            With outPut
                .SecurityLevel = Me.SecurityLevel
                .HddPassword = Me.HddPassword
                .HddOverwriteErase = Me.HddOverwriteErase
                .HddTemporaryOverwrite = Me.HddTemporaryOverwrite.Copy()
                .AdminSettingLevel = Me.AdminSettingLevel
                .PasswordAgreement = Me.PasswordAgreement
                .HddEncipher = Me.HddEncipher
                .PrivateInfoDisplay = Me.PrivateInfoDisplay
                .CommunicationHistoryDisplay = Me.CommunicationHistoryDisplay
                .InspectLog = Me.InspectLog.Copy
                .HoldBoxJob = Me.HoldBoxJob.Copy
            End With
            Return outPut
        End Function

        ''' <summary>
        ''' Returns False at the first differing member, in declaration order. Every string,
        ''' HddPassword included, is compared with String.Equals, which is ordinal and
        ''' case-sensitive. So "false" and "False" count as different, even though IsHddEncipher
        ''' reads both as False. A Nothing objInfo or a Nothing member on this instance throws.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSecurity) As Boolean
            With objInfo
                If Me.SecurityLevel.Equals(.SecurityLevel) = False Then
                    Return False
                End If
                If Me.HddPassword.Equals(.HddPassword) = False Then
                    Return False
                End If
                If Me.HddOverwriteErase.Equals(.HddOverwriteErase) = False Then
                    Return False
                End If
                If Me.HddTemporaryOverwrite.Equals(.HddTemporaryOverwrite) = False Then
                    Return False
                End If
                If Me.AdminSettingLevel.Equals(.AdminSettingLevel) = False Then
                    Return False
                End If
                If Me.PasswordAgreement.Equals(.PasswordAgreement) = False Then
                    Return False
                End If
                If Me.HddEncipher.Equals(.HddEncipher) = False Then
                    Return False
                End If
                If Me.PrivateInfoDisplay.Equals(.PrivateInfoDisplay) = False Then
                    Return False
                End If
                If Me.CommunicationHistoryDisplay.Equals(.CommunicationHistoryDisplay) = False Then
                    Return False
                End If
                If Me.InspectLog.Equals(.InspectLog) = False Then
                    Return False
                End If
                If Me.HoldBoxJob.Equals(.HoldBoxJob) = False Then
                    Return False
                End If
            End With
            Return True
        End Function


        ''' <summary>
        ''' IsSerurityLevelHigh only treats SecurityLevel_None specially; SecurityLevel_High and any
        ''' other text count as high.
        ''' </summary>
        Public Const SecurityLevel_None As String = "None"
        Public Const SecurityLevel_High As String = "High"

        ''' <summary>
        ''' These are the allowed texts for AdminSettingLevel. This class reads them only for the
        ''' default, and the setter does not check them.
        ''' </summary>
        Public Const AdminSettingLevel_None As String = "None"
        Public Const AdminSettingLevel_Level1 As String = "Level1"
        Public Const AdminSettingLevel_Level12 As String = "Level12"

        ' Security Level
        Public Property SecurityLevel() As String
            Get
                Return Me.mySecurityLevel
            End Get
            Set(ByVal value As String)
                Me.mySecurityLevel = value
            End Set
        End Property

        ' パスワード
        Public Property HddPassword() As String
            Get
                Return Me.myHddPassword
            End Get
            Set(ByVal value As String)
                Me.myHddPassword = value
            End Set
        End Property

        '	Hard Disk Overwriteerase
        Public Property HddOverwriteErase() As String
            Get
                Return Me.myHddOverwriteErase
            End Get
            Set(ByVal value As String)
                Me.myHddOverwriteErase = value
            End Set
        End Property

        ' Hard Disk TemporaryOverwrite
        Public Property HddTemporaryOverwrite() As CHddTemporaryOverwrite
            Get
                Return Me.myHddTemporaryOverwrite
            End Get
            Set(ByVal value As CHddTemporaryOverwrite)
                Me.myHddTemporaryOverwrite = value
            End Set
        End Property

        'Administrator Setting Level
        Public Property AdminSettingLevel() As String
            Get
                Return Me.myAdminSettingLevel
            End Get
            Set(ByVal value As String)
                Me.myAdminSettingLevel = value
            End Set
        End Property

        'パスワード規約
        Public Property PasswordAgreement() As String
            Get
                Return Me.myPasswordAgreement
            End Get
            Set(ByVal value As String)
                Me.myPasswordAgreement = value
            End Set
        End Property
        'インストール中設定項目
        'HDDの暗号化
        Public Property HddEncipher() As String
            Get
                Return Me.myHddEncipher
            End Get
            Set(ByVal value As String)
                Me.myHddEncipher = value
            End Set
        End Property

        ' 個人情報表示
        Public Property PrivateInfoDisplay() As String
            Get
                Return Me.myPrivateInfoDisplay
            End Get
            Set(ByVal value As String)
                Me.myPrivateInfoDisplay = value
            End Set
        End Property

        ' 通信履歴表示
        Public Property CommunicationHistoryDisplay() As String
            Get
                Return Me.myCommunicationHistoryDisplay
            End Get
            Set(ByVal value As String)
                Me.myCommunicationHistoryDisplay = value
            End Set
        End Property

        ' Inspect Log
        Public Property InspectLog() As CInspectLog
            Get
                Return Me.myInspectLog
            End Get
            Set(ByVal value As CInspectLog)
                Me.myInspectLog = value
            End Set
        End Property

        ' Hold Box Job
        Public Property HoldBoxJob() As CHoldBoxJob
            Get
                Return Me.myHoldBoxJob
            End Get
            Set(ByVal value As CHoldBoxJob)
                Me.myHoldBoxJob = value
            End Set
        End Property

        'セキュリティーレベルが高にあるか
        'Return 　False:なし True:あり
        Public Function IsSerurityLevelHigh() As Boolean
            ' Compares against the None constant rather than High, so every value except the exact
            ' text "None" returns True. "High" gives True, and so do "", "none" and Nothing, since
            ' String.Equals is case-sensitive and "None".Equals(Nothing) is False.
            If (Me.SecurityLevel_None.Equals(mySecurityLevel)) Then
                Return False
            End If
            Return True
        End Function

        'パスワード規約があるか
        'Return 　False:なし True:あり
        Public Function IsPasswordAgreement() As Boolean
            ' Boolean.TrueString is "True", and the ordinal compare means only that exact text
            ' returns True. "true", "1" and Nothing all return False. Because this is a method,
            ' XmlSerializer does not pick it up.
            If (Boolean.TrueString.Equals(myPasswordAgreement)) Then
                Return True
            End If
            Return False
        End Function

        'HDDの暗号化があるか
        'Return 　False:なし True:あり
        <Global.System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsHddEncipher() As Boolean
            Get
                ' CBool on a string accepts "True" or "False" in any casing, and numeric text
                ' where nonzero gives True. It throws InvalidCastException for other text, such as
                ' an empty string. XmlIgnore keeps this view out of the XML, so only HddEncipher
                ' is written.
                Return CBool(myHddEncipher)
            End Get
            Set(ByVal value As Boolean)
                ' CStr of a Boolean writes "True" or "False", the same texts that
                ' IsPasswordAgreement and the field default use, so a value set here round-trips
                ' through HddEncipher.
                myHddEncipher = CStr(value)
            End Set
        End Property

    End Class

End Namespace
