' Holds the administrator security settings of the permanent configuration. Most values are text
' properties, alongside nested parameter objects, with Boolean views over some of the text. The
' constructor gives every field a default. Copy builds a fresh instance and deep-copies each
' nested object through its own Copy. Equals walks the same fields in the same order and stops at
' the first difference. The Boolean Is* properties carry XmlIgnore, so XmlSerializer writes only
' the underlying strings, and each Is* setter stores one of the class's string constants so the
' serialized text stays within those spellings.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' 【管理者設定(Permanent) - セキュリティー[Security]】
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CSecurity
        ''' <summary>
        ''' Stored as text. The constructor starts it at SecurityLevel_None, and IsSerurityLevelHigh
        ''' treats any other value as high.
        ''' </summary>
        Private mySecurityLevel As String

        Private myHddPassword As String

        Private myHddOverwriteErase As String
        ''' <summary>
        ''' The constructor creates an instance for this and each other nested object. Copy and
        ''' Equals call members on them directly, so setting one to Nothing through its setter makes
        ''' those calls throw.
        ''' </summary>
        Private myHddTemporaryOverwrite As CHddTemporaryOverwrite
        Private myAdminSettingLevel As String
        ''' <summary>
        ''' Holds a Boolean as text. The constructor writes Boolean.FalseString ("False"), and
        ''' IsPasswordAgreement converts it back to Boolean.
        ''' </summary>
        Private myPasswordAgreement As String

        ''' <summary>
        ''' Uses the same True/False text convention as PasswordAgreement; IsHddEncipher reads and
        ''' writes it as a Boolean.
        ''' </summary>
        Private myHddEncipher As String

        Private myPrivateInfoDisplay As String
        Private myCommunicationHistoryDisplay As String
        Private myInspectLog As CInspectLog
        Private myHoldBoxJob As CHoldBoxJob

        ''' <summary>
        ''' Holds the SslCertificate_ON or SslCertificate_OFF spelling; IsSslCertificate maps it to
        ''' and from a Boolean.
        ''' </summary>
        Private mySslCertificate As String
        Private myDeleteTouchAndPrint As CDeleteTouchAndPrint
        Private myDeleteAuthAndPrint As String
        Private myDeleteBoxDocument As CDeleteBoxDocument
        ''' <summary>
        ''' Empty by default. IsBoxCreatePermission treats empty or Nothing as COMMON_OFF and writes
        ''' that value into this field when read.
        ''' </summary>
        Private myBoxCreatePermission As String
        ''' <summary>649(44)に対応するデータ項目を追加対応**セキュアプリントドキュメント設定</summary>
        Private mySecurePrintLimited As String
        ''' <summary>
        ''' Allowed text values for the string properties. The Is* properties compare against and
        ''' store these exact spellings, so changing a constant changes what is written to XML.
        ''' </summary>
        Public Const SecurityLevel_None As String = "None"
        Public Const SecurityLevel_High As String = "High"
        Public Const AdminSettingLevel_None As String = "None"
        Public Const AdminSettingLevel_Level1 As String = "Level1"
        Public Const AdminSettingLevel_Level12 As String = "Level12"
        Public Const SslCertificate_ON As String = "On"
        Public Const SslCertificate_OFF As String = "Off"

        ''' <summary>
        ''' Values for HddOverwriteErase. The constructor selects HDDOVERWRITEERASE_MODE1, and
        ''' nothing in this class checks that a stored value is one of these eight.
        ''' </summary>
        Public Const HDDOVERWRITEERASE_MODE1 As String = "Mode1"
        Public Const HDDOVERWRITEERASE_MODE2 As String = "Mode2"
        Public Const HDDOVERWRITEERASE_MODE3 As String = "Mode3"
        Public Const HDDOVERWRITEERASE_MODE4 As String = "Mode4"
        Public Const HDDOVERWRITEERASE_MODE5 As String = "Mode5"
        Public Const HDDOVERWRITEERASE_MODE6 As String = "Mode6"
        Public Const HDDOVERWRITEERASE_MODE7 As String = "Mode7"
        Public Const HDDOVERWRITEERASE_MODE8 As String = "Mode8"
        ''' <summary>
        ''' 認証かつプリントユーザーを承認する
        ''' </summary>
        ''' <remarks></remarks>
        Public Const DELETEAUTHANDPRINT_CONFIRMUSER As String = "ConfirmUser"
        ''' <summary>
        ''' 認証かつプリント操作後に必ず削除される
        ''' </summary>
        ''' <remarks></remarks>
        Public Const DELETEAUTHANDPRINT_ALWAYSDELETE As String = "AlwaysDelete"
        ''' <summary>
        ''' On/Off spelling used by IsBoxCreatePermission and IsSecurePrintLimited; it matches the
        ''' SslCertificate constants character for character.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        Public Property SecurityLevel() As String
            Get
                Return mySecurityLevel
            End Get
            Set(ByVal Value As String)
                mySecurityLevel = Value
            End Set
        End Property

        Public Property HddPassword() As String
            Get
                Return myHddPassword
            End Get
            Set(ByVal Value As String)
                myHddPassword = Value
            End Set
        End Property

        Public Property HddOverwriteErase() As String
            Get
                Return myHddOverwriteErase
            End Get
            Set(ByVal Value As String)
                myHddOverwriteErase = Value
            End Set
        End Property

        Public Property HddTemporaryOverwrite() As CHddTemporaryOverwrite
            Get
                Return myHddTemporaryOverwrite
            End Get
            Set(ByVal Value As CHddTemporaryOverwrite)
                myHddTemporaryOverwrite = Value
            End Set
        End Property

        Public Property AdminSettingLevel() As String
            Get
                Return myAdminSettingLevel
            End Get
            Set(ByVal Value As String)
                myAdminSettingLevel = Value
            End Set
        End Property

        Public Property PasswordAgreement() As String
            Get
                Return myPasswordAgreement
            End Get
            Set(ByVal Value As String)
                myPasswordAgreement = Value
            End Set
        End Property

        Public Property HddEncipher() As String
            Get
                Return myHddEncipher
            End Get
            Set(ByVal Value As String)
                myHddEncipher = Value
            End Set
        End Property

        Public Property PrivateInfoDisplay() As String
            Get
                Return myPrivateInfoDisplay
            End Get
            Set(ByVal Value As String)
                myPrivateInfoDisplay = Value
            End Set
        End Property

        Public Property CommunicationHistoryDisplay() As String
            Get
                Return myCommunicationHistoryDisplay
            End Get
            Set(ByVal Value As String)
                myCommunicationHistoryDisplay = Value
            End Set
        End Property

        Public Property InspectLog() As CInspectLog
            Get
                Return myInspectLog
            End Get
            Set(ByVal Value As CInspectLog)
                myInspectLog = Value
            End Set
        End Property
        Public Property HoldBoxJob() As CHoldBoxJob
            Get
                Return myHoldBoxJob
            End Get
            Set(ByVal Value As CHoldBoxJob)
                myHoldBoxJob = Value
            End Set
        End Property

        Public Property SslCertificate() As String
            Get
                Return mySslCertificate
            End Get
            Set(ByVal Value As String)
                mySslCertificate = Value
            End Set
        End Property

        Public Property DeleteTouchAndPrint() As CDeleteTouchAndPrint
            Get
                Return myDeleteTouchAndPrint
            End Get
            Set(ByVal Value As CDeleteTouchAndPrint)
                myDeleteTouchAndPrint = Value
            End Set
        End Property

        Public Property DeleteAuthAndPrint() As String
            Get
                Return myDeleteAuthAndPrint
            End Get
            Set(ByVal Value As String)
                myDeleteAuthAndPrint = Value
            End Set
        End Property

        Public Property DeleteBoxDocument() As CDeleteBoxDocument
            Get
                Return myDeleteBoxDocument
            End Get
            Set(ByVal Value As CDeleteBoxDocument)
                myDeleteBoxDocument = Value
            End Set
        End Property

        Public Property BoxCreatePermission() As String
            Get
                Return myBoxCreatePermission
            End Get
            Set(ByVal Value As String)
                myBoxCreatePermission = Value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------------------
        ''' <summary>
        ''' 649(44)に対応するセキュアプリントドキュメント設定を追加対応
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <hitotistory>649(44)Add 2015/09/01</hitotistory>
        ''' -----------------------------------------------------------------------------------------
        Public Property SecurePrintLimited() As String
            Get
                Return mySecurePrintLimited
            End Get
            Set(ByVal Value As String)
                mySecurePrintLimited = Value
            End Set
        End Property


        ''' <summary>
        ''' Gives every string a non-Nothing starting value and every nested object a new instance,
        ''' which Equals and Copy rely on. Boolean-like strings start as "False" or the Off/None
        ''' constants, and the rest start as empty text.
        ''' </summary>
        Public Sub New()
            mySecurityLevel = SecurityLevel_None

            myHddPassword = ""
            myHddOverwriteErase = HDDOVERWRITEERASE_MODE1
            myHddTemporaryOverwrite = New CHddTemporaryOverwrite
            myAdminSettingLevel = AdminSettingLevel_None
            myPasswordAgreement = System.Boolean.FalseString
            myHddEncipher = System.Boolean.FalseString

            myPrivateInfoDisplay = ""
            myCommunicationHistoryDisplay = ""
            myInspectLog = New CInspectLog
            myHoldBoxJob = New CHoldBoxJob

            ' Goes through the property setter rather than the field; the setter only assigns, so
            ' the result is the same as writing mySslCertificate directly.
            Me.SslCertificate = SslCertificate_OFF

            myDeleteTouchAndPrint = New CDeleteTouchAndPrint
            myDeleteAuthAndPrint = ""
            myDeleteBoxDocument = New CDeleteBoxDocument
            myBoxCreatePermission = ""
            mySecurePrintLimited = ""
        End Sub

        ''' -----------------------------------------------------------------------------------------
        ''' <summary>
        ''' 内容を全てコピーしたインスタンスを返します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' -----------------------------------------------------------------------------------------
        Public Function Copy() As CSecurity
            ' Creating the target runs the constructor, whose default nested objects are then
            ' overwritten by the copies below.
            Dim newobjInfo As New CSecurity
            With newobjInfo
                ' Strings are immutable, so assigning them shares nothing that could change; only
                ' the nested objects need their own Copy.
                .SecurityLevel = Me.SecurityLevel

                .HddPassword = Me.HddPassword
                .HddOverwriteErase = Me.HddOverwriteErase
                ' Copies through the nested type's Copy so that edits to the copy's
                ' HddTemporaryOverwrite do not reach this instance; the other nested Copy calls
                ' below work the same way.
                .HddTemporaryOverwrite = Me.HddTemporaryOverwrite.Copy()

                .AdminSettingLevel = Me.AdminSettingLevel
                .PasswordAgreement = Me.PasswordAgreement

                .HddEncipher = Me.HddEncipher

                .PrivateInfoDisplay = Me.PrivateInfoDisplay
                .CommunicationHistoryDisplay = Me.CommunicationHistoryDisplay
                .InspectLog = Me.InspectLog.Copy()
                .HoldBoxJob = Me.HoldBoxJob.Copy()

                .SslCertificate = Me.SslCertificate
                .DeleteTouchAndPrint = Me.DeleteTouchAndPrint.Copy()
                .DeleteAuthAndPrint = Me.DeleteAuthAndPrint
                .DeleteBoxDocument = Me.DeleteBoxDocument.Copy()
                .BoxCreatePermission = Me.BoxCreatePermission
                .SecurePrintLimited = Me.SecurePrintLimited

            End With
            Return newobjInfo
        End Function
        ''' <summary>
        ''' Overloads rather than overrides Object.Equals, so only a call whose argument is typed
        ''' CSecurity reaches this field-by-field comparison. Strings compare with ordinal,
        ''' case-sensitive String.Equals, so "On" and "on" differ; nested objects compare through
        ''' their own Equals.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSecurity) As Boolean

            With objInfo
                ' Each check calls Equals on this instance's value. A string field of this
                ' instance that is Nothing therefore throws instead of returning False, while
                ' Nothing on the argument side only yields False.
                If Not SecurityLevel.Equals(.SecurityLevel) Then Return False
                If Not HddPassword.Equals(.HddPassword) Then Return False

                If Not HddOverwriteErase.Equals(.HddOverwriteErase) Then Return False
                If Not HddTemporaryOverwrite.Equals(.HddTemporaryOverwrite) Then Return False
                If Not AdminSettingLevel.Equals(.AdminSettingLevel) Then Return False
                If Not PasswordAgreement.Equals(.PasswordAgreement) Then Return False

                If Not HddEncipher.Equals(.HddEncipher) Then Return False


                If Not PrivateInfoDisplay.Equals(.PrivateInfoDisplay) Then Return False
                If Not CommunicationHistoryDisplay.Equals(.CommunicationHistoryDisplay) Then Return False
                If Not InspectLog.Equals(.InspectLog) Then Return False
                If Not HoldBoxJob.Equals(.HoldBoxJob) Then Return False
                If Not SslCertificate.Equals(.SslCertificate) Then Return False
                If Not DeleteTouchAndPrint.Equals(.DeleteTouchAndPrint) Then Return False
                If Not DeleteAuthAndPrint.Equals(.DeleteAuthAndPrint) Then Return False
                If Not DeleteBoxDocument.Equals(.DeleteBoxDocument) Then Return False
                If Not BoxCreatePermission.Equals(.BoxCreatePermission) Then Return False
                If Not SecurePrintLimited.Equals(.SecurePrintLimited) Then Return False
            End With
            ' Reached only when every listed field matched.
            Return True

        End Function

        ''' <summary>
        ''' Returns False only for exactly "None". "High", an empty string or Nothing all return
        ''' True, because the constant is the receiver of Equals and any argument that does not
        ''' match counts as high.
        ''' </summary>
        Public Function IsSerurityLevelHigh() As Boolean
            If SecurityLevel_None.Equals(mySecurityLevel) Then
                Return False
            Else
                Return True
            End If
        End Function
        ''' <summary>
        ''' Relies on implicit String-to-Boolean conversion, so the stored text must convert to
        ''' Boolean, as "True" or "False" do; the default "False" gives False.
        ''' </summary>
        Public Function IsPasswordAgreement() As Boolean
            Return myPasswordAgreement
        End Function
        ''' <summary>
        ''' The getter converts the stored text to Boolean and the setter stores the Boolean back as
        ''' text, so writing True leaves HddEncipher as "True". XmlIgnore keeps this view out of the
        ''' XML, so only HddEncipher is serialized.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsHddEncipher() As Boolean
            Get
                Return myHddEncipher
            End Get
            Set(ByVal Value As Boolean)
                myHddEncipher = Value
            End Set
        End Property

        ''' <summary>
        ''' True only when the stored text equals SslCertificate_ON; "Off", an empty string or any
        ''' other spelling reads as False. The setter writes only the two constants.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsSslCertificate() As Boolean
            Get
                If mySslCertificate = SslCertificate_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    mySslCertificate = SslCertificate_ON
                Else
                    mySslCertificate = SslCertificate_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' Reading has a side effect: an empty or Nothing value is replaced with "Off" in the field
        ''' before comparing. After a read, BoxCreatePermission returns "Off" instead of "", so
        ''' Equals against an instance not read this way reports a difference.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsBoxCreatePermission() As Boolean
            Get
                If myBoxCreatePermission Is Nothing OrElse myBoxCreatePermission.Length = 0 Then
                    myBoxCreatePermission = COMMON_OFF
                End If
                ' Ordinal, case-sensitive match, so only exactly "On" reads as True.
                If myBoxCreatePermission.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myBoxCreatePermission = COMMON_ON
                Else
                    myBoxCreatePermission = COMMON_OFF
                End If
            End Set
        End Property
        ''' -----------------------------------------------------------------------------------------
        ''' <summary>
        ''' 649(44)に対応するセキュアプリントドキュメント設定を追加対応
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <hitotistory>649(44)Add 2015/09/01</hitotistory>
        ''' -----------------------------------------------------------------------------------------
        <XmlIgnore()> _
        Public Property IsSecurePrintLimited() As Boolean
            Get
                ' Uses the same normalization as IsBoxCreatePermission: an unset value becomes
                ' "Off" in the field on first read, which also changes what SecurePrintLimited
                ' returns and serializes.
                If mySecurePrintLimited Is Nothing OrElse mySecurePrintLimited.Length = 0 Then
                    mySecurePrintLimited = COMMON_OFF
                End If
                If mySecurePrintLimited.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    mySecurePrintLimited = COMMON_ON
                Else
                    mySecurePrintLimited = COMMON_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
