Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
''' <summary>
''' Web service settings, serialized under the type name WebService. EnableSsl and
''' PublicationService hold "On"/"Off" text, and the Is* properties are boolean views over them.
''' </summary>
<XmlType(TypeName:="WebService")> _
Public Class CWebService

    'protect add start 20090105
    'ファンクション状態設定値
    Private Const FUNC_STATUS_ON As String = "On"
    Private Const FUNC_STATUS_OFF As String = "Off"
    'protect add end 20090105

#Region "Member"
    Private myEnableSsl As String                     'SSL通信機能を使用するか。
    Private myFriendlyName As String    'フレンドリ名
    Private myVerificationStrength As CVerificationStrength   '検証強化設定
    Private myPublicationService As String 'サービス公開
#End Region

#Region "Property"

    ''' <summary>
    ''' SSL通信機能を使用するか。 On / Off
    ''' </summary>
    ''' <value>String型</value>
    ''' <returns>String型</returns>
    ''' <remarks></remarks>
    Public Property EnableSsl() As String
        Get
            Return Me.myEnableSsl
        End Get
        Set(ByVal Value As String)
            Me.myEnableSsl = Value
        End Set
    End Property

    ''' <summary>
    ''' フレンドリ名
    ''' </summary>
    ''' <value>String型</value>
    ''' <returns>String型</returns>
    ''' <remarks></remarks>
    Public Property FriendlyName() As String
        Get
            Return Me.myFriendlyName
        End Get
        Set(ByVal Value As String)
            Me.myFriendlyName = Value
        End Set
    End Property

    ''' <summary>
    ''' 検証強化設定
    ''' </summary>
    ''' <value>CVerificationStrength型</value>
    ''' <returns>CVerificationStrength型</returns>
    ''' <remarks></remarks>
    Public Property VerificationStrength() As CVerificationStrength
        Get
            Return Me.myVerificationStrength
        End Get
        Set(ByVal Value As CVerificationStrength)
            Me.myVerificationStrength = Value
        End Set
    End Property

    Public Property PublicationService() As String
        Get
            Return Me.myPublicationService
        End Get
        Set(ByVal Value As String)
            Me.myPublicationService = Value
        End Set
    End Property




#End Region

#Region "Constructor"
    Public Sub New()
        'メンバの初期化
        myEnableSsl = FUNC_STATUS_OFF
        myFriendlyName = ""
        ' VerificationStrength starts non-null because Copy and Equals dereference it without a
        ' check. Assigning Nothing makes both throw.
        myVerificationStrength = New CVerificationStrength
        myPublicationService = FUNC_STATUS_OFF

    End Sub
#End Region

#Region "Copy"
    Public Function Copy() As CWebService
        'インスタンス生成
        Dim objCopy As New CWebService()

        With objCopy
            .EnableSsl = Me.EnableSsl
            .FriendlyName = Me.FriendlyName
            ' Copied through CVerificationStrength.Copy rather than by reference, so changing the
            ' copy's verification flags leaves this instance alone.
            .VerificationStrength = Me.VerificationStrength.Copy()
            .PublicationService = Me.PublicationService
        End With

        Return objCopy

    End Function
#End Region

#Region "Equals"
    ''' <summary>
    ''' メンバごと比較
    ''' </summary>
    ''' <param name="objInfo">比較対象オブジェクト(CWebService型)</param>
    ''' <returns>False:不一致、True:一致</returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CWebService) As Boolean

        'On MSした場合、型付変数に代入する
        Dim objComp As CWebService = objInfo

        ' objInfo must not be Nothing, and every string member of this instance must be non-null,
        ' or String.Equals throws. The comparison is ordinal and case-sensitive.
        If Me.EnableSsl.Equals(objComp.EnableSsl) = False Then
            Return False
        End If

        If Me.FriendlyName.Equals(objComp.FriendlyName) = False Then
            Return False
        End If

        If Me.VerificationStrength.Equals(objComp.VerificationStrength) = False Then
            Return False
        End If

        If Me.PublicationService.Equals(objComp.PublicationService) = False Then
            Return False
        End If

        'すべて一致した場合
        objComp = Nothing
        Return True
    End Function
#End Region

#Region "戻り値実装プロパティ"

    ''' <summary>
    ''' SSL通信機能を使用するか。 On / Off
    ''' </summary>
    ''' <value>Boolean型</value>
    ''' <returns>Boolean型</returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsEnableSsl() As Boolean
        Get
            ' Any value other than exactly "Off" reads True, including "" and Nothing, and nothing
            ' is written back. IsPublicationService does the reverse and treats empty as Off.
            If Me.myEnableSsl = FUNC_STATUS_OFF Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            If value = True Then
                Me.myEnableSsl = FUNC_STATUS_ON
            Else
                Me.myEnableSsl = FUNC_STATUS_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' サービス公開
    ''' </summary>
    ''' <value>Boolean型</value>
    ''' <returns>Boolean型</returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsPublicationService() As Boolean
        Get
            ' An empty or Nothing field is rewritten to "Off" on read, so reading this property
            ' can change what PublicationService serializes and how Equals compares it.
            If (Me.myPublicationService Is Nothing) OrElse (Me.myPublicationService.Length = 0) Then
                myPublicationService = FUNC_STATUS_OFF
            End If

            If Me.myPublicationService.Equals(FUNC_STATUS_ON) Then
                Return True
            Else
                Return False
            End If

        End Get
        Set(ByVal Value As Boolean)

            If Value = True Then
                'On
                Me.myPublicationService = FUNC_STATUS_ON
            Else
                'Off
                Me.myPublicationService = FUNC_STATUS_OFF
            End If
        End Set
    End Property

#End Region

End Class
End Namespace
