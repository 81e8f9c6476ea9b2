' Holds the admin security settings as XML-serializable strings plus three parameter objects,
' along with helper members that read some of those strings as Booleans. The constructor gives all
' eleven fields a value: constants for the two levels, "Mode1" for overwrite erase, "" for other
' text, the text "False" for the two flag fields, and new parameter objects. Copy assigns the
' strings and clones the three objects. Equals checks the same eleven members in declaration order
' and returns False at the first difference. IsHddEncipher both reads and writes the HddEncipher
' field, so it is excluded from XML.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent


    ''' <summary>
    ''' Administrator Mode>Security Setting用データクラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Permanent")> _
    Public Class CSecurity

#Region "Declarations"


        Private mySecurityLevel As String
        Private myHddPassword As String
        Private myHddOverwriteErase As String
        Private myHddTemporaryOverwrite As Parameter.CHddTemporaryOverwrite
        Private myAdminSettingLevel As String

        ''' <summary>
        ''' PasswordAgreement and HddEncipher are strings holding Boolean text. Assigning a Boolean
        ''' to them stores its text form, "True" or "False".
        ''' </summary>
        Private myPasswordAgreement As String
        Private myHddEncipher As String
        Private myPrivateInfoDisplay As String
        Private myCommunicationHistoryDisplay As String
        Private myInspectLog As Parameter.CInspectLog
        Private myHoldBoxJob As Parameter.CHoldBoxJob

        ''' <summary>
        ''' Only SecurityLevel_None is tested by IsSerurityLevelHigh, so every value other than
        ''' exactly "None" counts as high.
        ''' </summary>
        Public Const SecurityLevel_None As String = "None"
        Public Const SecurityLevel_High As String = "High"

        Public Const AdminSettingLevel_None As String = "None"
        Public Const AdminSettingLevel_Level1 As String = "Level1"
        Public Const AdminSettingLevel_Level12 As String = "Level12"

#End Region

#Region "公開プロパティ"

        Public Property SecurityLevel() As String
            Get
                Return mySecurityLevel
            End Get
            Set(ByVal value As String)
                mySecurityLevel = value
            End Set
        End Property

        Public Property HddPassword() As String
            Get
                Return myHddPassword
            End Get
            Set(ByVal value As String)
                myHddPassword = value
            End Set
        End Property

        Public Property HddOverwriteErase() As String
            Get
                Return myHddOverwriteErase
            End Get
            Set(ByVal value As String)
                myHddOverwriteErase = value
            End Set
        End Property

        Public Property HddTemporaryOverwrite() As Parameter.CHddTemporaryOverwrite
            Get
                Return myHddTemporaryOverwrite
            End Get
            Set(ByVal value As Parameter.CHddTemporaryOverwrite)
                myHddTemporaryOverwrite = value
            End Set
        End Property

        Public Property AdminSettingLevel() As String
            Get
                Return myAdminSettingLevel
            End Get
            Set(ByVal value As String)
                myAdminSettingLevel = value
            End Set
        End Property

        Public Property PasswordAgreement() As String
            Get
                Return myPasswordAgreement
            End Get
            Set(ByVal value As String)
                myPasswordAgreement = value
            End Set
        End Property

        Public Property HddEncipher() As String
            Get
                Return myHddEncipher
            End Get
            Set(ByVal value As String)
                myHddEncipher = value
            End Set
        End Property

        Public Property PrivateInfoDisplay() As String
            Get
                Return myPrivateInfoDisplay
            End Get
            Set(ByVal value As String)
                myPrivateInfoDisplay = value
            End Set
        End Property

        Public Property CommunicationHistoryDisplay() As String
            Get
                Return myCommunicationHistoryDisplay
            End Get
            Set(ByVal value As String)
                myCommunicationHistoryDisplay = value
            End Set
        End Property

        Public Property InspectLog() As Parameter.CInspectLog
            Get
                Return myInspectLog
            End Get
            Set(ByVal value As Parameter.CInspectLog)
                myInspectLog = value
            End Set
        End Property

        Public Property HoldBoxJob() As Parameter.CHoldBoxJob
            Get
                Return myHoldBoxJob
            End Get
            Set(ByVal value As Parameter.CHoldBoxJob)
                myHoldBoxJob = value
            End Set
        End Property

#End Region

#Region "メソッド"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            mySecurityLevel = CSecurity.SecurityLevel_None
            myHddPassword = ""
            ' This literal default has no matching constant. Equals compares it ordinally, like
            ' every other string.
            myHddOverwriteErase = "Mode1"
            myHddTemporaryOverwrite = New Parameter.CHddTemporaryOverwrite
            myAdminSettingLevel = CSecurity.AdminSettingLevel_None

            ' The field is stored as "False", so IsPasswordAgreement reports False on a new
            ' instance.
            myPasswordAgreement = False
            myHddEncipher = False
            myPrivateInfoDisplay = ""
            myCommunicationHistoryDisplay = ""
            myInspectLog = New Parameter.CInspectLog
            myHoldBoxJob = New Parameter.CHoldBoxJob

        End Sub

        ''' <summary>
        ''' インスタンスの複製を生成する
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        Public Function Copy() As CSecurity
            ' 戻り値を宣言 
            Dim objCopy As New CSecurity

            With objCopy
                .SecurityLevel = Me.SecurityLevel
                .HddPassword = Me.HddPassword
                .HddOverwriteErase = Me.HddOverwriteErase
                ' The three parameter objects are cloned through their own Copy so the copy holds
                ' separate objects.
                .HddTemporaryOverwrite = Me.HddTemporaryOverwrite.Copy
                .AdminSettingLevel = Me.AdminSettingLevel

                .PasswordAgreement = Me.PasswordAgreement
                .HddEncipher = Me.HddEncipher
                .PrivateInfoDisplay = Me.PrivateInfoDisplay
                .CommunicationHistoryDisplay = Me.CommunicationHistoryDisplay
                .InspectLog = Me.InspectLog.Copy
                .HoldBoxJob = Me.HoldBoxJob.Copy
            End With

            '複製されたインスタンスを返す 
            Return objCopy
        End Function

        ''' <summary>
        ''' 指定された CSecurity が、現在の CSecurity と等しいかどうかを判断する 
        ''' </summary>
        ''' <param name="objInfo">現在インスタンスと比較するオブジェクト (CSecurity)</param>
        ''' <returns>Compareするメンバがすべて等しければ、true が返される</returns>
        Public Function Equals(ByVal objInfo As CSecurity) As Boolean
            ' objInfo and every member on both sides must be non-Nothing, because each check
            ' dereferences them unguarded. String checks are ordinal and case-sensitive.
            With objInfo


                If Me.SecurityLevel.Equals(.SecurityLevel) = False Then Return False
                If Me.HddPassword.Equals(.HddPassword) = False Then Return False
                If Me.HddOverwriteErase.Equals(.HddOverwriteErase) = False Then Return False
                If Me.HddTemporaryOverwrite.Equals(.HddTemporaryOverwrite) = False Then Return False
                If Me.AdminSettingLevel.Equals(.AdminSettingLevel) = False Then Return False

                If Me.PasswordAgreement.Equals(.PasswordAgreement) = False Then Return False
                If Me.HddEncipher.Equals(.HddEncipher) = False Then Return False
                If Me.PrivateInfoDisplay.Equals(.PrivateInfoDisplay) = False Then Return False
                If Me.CommunicationHistoryDisplay.Equals(.CommunicationHistoryDisplay) = False Then Return False
                If Me.InspectLog.Equals(.InspectLog) = False Then Return False
                If Me.HoldBoxJob.Equals(.HoldBoxJob) = False Then Return False

            End With

            Return True

        End Function

        ''' <summary>
        ''' SecurityLevel 判定用 PSLibrary互換：SERIAL
        ''' </summary>
        ''' <returns>SecurityLevelがHighならTrue</returns>
        Public Function IsSerurityLevelHigh() As Boolean
            ' The comparison is called on the constant, so a Nothing field does not throw; it
            ' yields True. Examples: "None" gives False, while "High", "" and "none" all give
            ' True.
            If CSecurity.SecurityLevel_None.Equals(mySecurityLevel) Then
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' 管理者設定暗証番号 使用確認 PSLibrary互換：SERIAL
        ''' </summary>
        ''' <returns>使用中ならTrue</returns>
        Public Function IsPasswordAgreement() As Boolean
            ' This is an ordinal, case-sensitive match against Boolean.TrueString ("True"). "True"
            ' gives True; "true", "False", "" and Nothing give False.
            If (Boolean.TrueString.Equals(myPasswordAgreement)) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' HddEncipher 判定用 PSLibrary互換：SERIAL
        ''' </summary>
        ''' <returns>Encipher機能が有効の場合Trueが返ります</returns>
        <XmlIgnore()> _
        Public Property IsHddEncipher() As Boolean
            Get
                ' CType accepts "True" or "False" in any case, and numeric text, so "true" gives
                ' True here even though IsPasswordAgreement would reject that spelling. Other
                ' text, such as "", raises InvalidCastException.
                Return CType(myHddEncipher, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                ' The setter stores "True" or "False", which is the text the HddEncipher property
                ' then serializes.
                myHddEncipher = Value
            End Set
        End Property

#End Region

    End Class

End Namespace
