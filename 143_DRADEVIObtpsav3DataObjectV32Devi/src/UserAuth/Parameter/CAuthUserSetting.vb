' Describes one user entry in the print user-authentication settings. It carries identity strings,
' a password, card and biometric markers, and nested limit objects for functions, total,
' black-and-white and colour printing, colour sending, box count and reference printing. Every
' value is a string or a nested object so the XML serializer can map it directly; DispAuthNo is
' the only derived view and is excluded from serialization. Copy, Equals and SetDefault each walk
' the same fields and call Copy, Equals or SetDefault on every nested object, so a new field has
' to be added to all three. The field initializers and SetDefault use the same literals, so after
' a reset the string fields match those of a new instance.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common

Namespace UserAuth.Parameter
    ''' <summary>
    '''ユーザ認証設定(印刷)個別ユーザ認証設定
    ''' </summary>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV32.Device.UserAuth.Parameter")> Public Class CAuthUserSetting

#Region " Constants "

        ''' <summary>PIN 桁数</summary>
        ''' <remarks></remarks>
        Public Const LENGTH_NUMBER As Integer = 4
#End Region

#Region "プロパティを作成"
        ''' <summary>認証者№</summary>
        ''' <remarks></remarks>
        Private myAuthNo As String = ""
        ''' <summary>
        ''' Kept as text; DispAuthNo pads it only when it parses as a number.
        ''' </summary>
        Public Property AuthNo() As String
            Get
                Return myAuthNo
            End Get
            Set(ByVal value As String)
                myAuthNo = value
            End Set
        End Property
        ''' <summary>ユーザ種別</summary>
        ''' <remarks></remarks>
        Private myUserType As String = "User"
        Public Property UserType() As String
            Get
                Return myUserType
            End Get
            Set(ByVal value As String)
                myUserType = value
            End Set
        End Property
        ''' <summary>メールアドレス</summary>
        ''' <remarks></remarks>
        Private myAddress As String = ""
        Public Property Address() As String
            Get
                Return myAddress
            End Get
            Set(ByVal value As String)
                myAddress = value
            End Set
        End Property
        ''' <summary>ユーザ名</summary>
        ''' <remarks></remarks>
        Private myUserName As String = ""
        Public Property UserName() As String
            Get
                Return myUserName
            End Get
            Set(ByVal value As String)
                myUserName = value
            End Set
        End Property
        ''' <summary>新パスワードで上書きするか</summary>
        ''' <remarks></remarks>
        Private myOverWritePassword As String = "True"
        Public Property OverWritePassword() As String
            Get
                Return myOverWritePassword
            End Get
            Set(ByVal value As String)
                myOverWritePassword = value
            End Set
        End Property
        ''' <summary>パスワード</summary>
        ''' <remarks></remarks>
        Private myPassword As String = ""
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property
        ''' <summary>認証カードタイプ</summary>
        ''' <remarks></remarks>
        Private myTargetTrackType As String = "TrackName"
        ''' <summary>
        ''' Defaults to "TrackName" both here and in SetDefault; nothing in this class checks it
        ''' against TrackID or TrackName.
        ''' </summary>
        Public Property TargetTrackType() As String
            Get
                Return myTargetTrackType
            End Get
            Set(ByVal value As String)
                myTargetTrackType = value
            End Set
        End Property
        ''' <summary>認証カードID</summary>
        ''' <remarks></remarks>
        Private myTrackID As String = ""
        Public Property TrackID() As String
            Get
                Return myTrackID
            End Get
            Set(ByVal value As String)
                myTrackID = value
            End Set
        End Property
        ''' <summary>認証カード名称</summary>
        ''' <remarks></remarks>
        Private myTrackName As String = ""
        Public Property TrackName() As String
            Get
                Return myTrackName
            End Get
            Set(ByVal value As String)
                myTrackName = value
            End Set
        End Property
        ''' <summary>機能制限</summary>
        Private myFunctionLimit As New CFunctionLimit
        ''' <summary>
        ''' Nested objects are created with the instance and are reset in place by SetDefault, so a
        ''' reference taken from this getter stays valid across a reset. Copy, Equals and SetDefault
        ''' all call into these objects without a Nothing check.
        ''' </summary>
        Public Property FunctionLimit() As CFunctionLimit
            Get
                Return myFunctionLimit
            End Get
            Set(ByVal value As CFunctionLimit)
                myFunctionLimit = value
            End Set
        End Property
        ''' <summary>総印刷枚数制限</summary>
        Private myTotalPrint As New CTotalPrint
        Public Property TotalPrint() As CTotalPrint
            Get
                Return myTotalPrint
            End Get
            Set(ByVal value As CTotalPrint)
                myTotalPrint = value
            End Set
        End Property
        ''' <summary>白黒印刷枚数制限</summary>
        Private myBwPrint As New CBwPrint
        Public Property BwPrint() As CBwPrint
            Get
                Return myBwPrint
            End Get
            Set(ByVal value As CBwPrint)
                myBwPrint = value
            End Set
        End Property
        ''' <summary>カラー印刷枚数制限</summary>
        Private myColorPrint As New CColorPrint
        Public Property ColorPrint() As CColorPrint
            Get
                Return myColorPrint
            End Get
            Set(ByVal value As CColorPrint)
                myColorPrint = value
            End Set
        End Property

        ''' <summary>カラー送信</summary>
        Private myColorSend As New CUserColorSend
        Public Property ColorSend() As CUserColorSend
            Get
                Return myColorSend
            End Get
            Set(ByVal value As CUserColorSend)
                myColorSend = value
            End Set
        End Property

        ''' <summary>カード登録</summary>
        Private myCardAuthData As String = "NoExist"
        ''' <summary>
        ''' Defaults to "NoExist" in both the initializer and SetDefault. It is a plain string, not
        ''' a nested object, so Copy copies the text.
        ''' </summary>
        Public Property CardAuthData() As String
            Get
                Return myCardAuthData
            End Get
            Set(ByVal value As String)
                myCardAuthData = value
            End Set
        End Property

        ''' <summary>生体認証情報</summary>
        Private myBiometricAuthData As String = "NoExist"
        Public Property BiometricAuthData() As String
            Get
                Return myBiometricAuthData
            End Get
            Set(ByVal value As String)
                myBiometricAuthData = value
            End Set
        End Property

        ''' <summary>ボックス数制限</summary>
        Private myBoxNumberLimit As New CUserBoxLimit
        Public Property BoxNumberLimit() As CUserBoxLimit
            Get
                Return myBoxNumberLimit
            End Get
            Set(ByVal value As CUserBoxLimit)
                myBoxNumberLimit = value
            End Set
        End Property
        ''' <summary>参照印刷設定</summary>
        Private myReferLicence As New CUserReferLicence
        Public Property ReferLicence() As CUserReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal value As CUserReferLicence)
                myReferLicence = value
            End Set
        End Property
        ''' <summary>Server Name</summary>
        ''' <remarks></remarks>
        Private myServerName As String = ""
        Public Property ServerName() As String
            Get
                Return myServerName
            End Get
            Set(ByVal value As String)
                myServerName = value
            End Set
        End Property
#End Region

#Region " Creator "

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        '''     クラスの新しいインスタンスを初期化する。
        ''' </summary>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------------------------
        Public Sub New()
            ' --- Do Nothing -----------------
        End Sub

#End Region

#Region "Public Method"

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        '''     インスタンスの複製を生成する。
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------------------------
        Public Function Copy() As CAuthUserSetting
            ' Strings are assigned directly because they are immutable. Each of the seven nested
            ' objects goes through its own Copy so the clone does not share them with this
            ' instance. For BwPrint and ColorPrint, that Copy returns a new instance holding the
            ' same three strings.
            Dim objInfo As New CAuthUserSetting()

            With objInfo
                .AuthNo = AuthNo
                .UserType = UserType
                .Address = Me.Address
                .UserName = UserName
                .OverWritePassword = OverWritePassword
                .Password = Password
                .TargetTrackType = TargetTrackType
                .TrackID = TrackID
                .TrackName = TrackName
                .FunctionLimit = FunctionLimit.Copy
                .TotalPrint = TotalPrint.Copy
                .BwPrint = BwPrint.Copy
                .ColorPrint = ColorPrint.Copy
                .ColorSend = ColorSend.Copy
                .CardAuthData = CardAuthData
                .BiometricAuthData = BiometricAuthData
                .BoxNumberLimit = BoxNumberLimit.Copy
                .ReferLicence = ReferLicence.Copy
                .ServerName = Me.ServerName
            End With

            Return objInfo
        End Function

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        '''     インスタンスが持つすべてのプロパティの値が等しいかを比較する。
        ''' </summary>
        ''' <param name="objInfo">比較対象インスタンス</param>
        ''' <returns>True  :すべてのプロパティの値が等しい
        '''          False :少なくともひとつのプロパティの値が異なる</returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CAuthUserSetting) As Boolean
            ' Runs nineteen checks in declaration order and returns False at the first difference.
            ' Strings are compared ordinally and case-sensitively, and nested objects through
            ' their own Equals. objInfo must not be Nothing, because the With block reads its
            ' members directly.
            With objInfo
                If Not AuthNo.Equals(.AuthNo) Then Return False
                If Not UserType.Equals(.UserType) Then Return False
                If Not Me.Address.Equals(.Address) Then Return False
                If Not UserName.Equals(.UserName) Then Return False
                If Not OverWritePassword.Equals(.OverWritePassword) Then Return False
                If Not Password.Equals(.Password) Then Return False
                If Not TargetTrackType.Equals(.TargetTrackType) Then Return False
                If Not TrackID.Equals(.TrackID) Then Return False
                If Not TrackName.Equals(.TrackName) Then Return False
                If Not FunctionLimit.Equals(.FunctionLimit) Then Return False
                If Not TotalPrint.Equals(.TotalPrint) Then Return False
                If Not BwPrint.Equals(.BwPrint) Then Return False
                If Not ColorPrint.Equals(.ColorPrint) Then Return False
                If Not ColorSend.Equals(.ColorSend) Then Return False
                If Not CardAuthData.Equals(.CardAuthData) Then Return False
                If Not BiometricAuthData.Equals(.BiometricAuthData) Then Return False
                If Not BoxNumberLimit.Equals(.BoxNumberLimit) Then Return False
                If Not ReferLicence.Equals(.ReferLicence) Then Return False
                If Not ServerName.Equals(.ServerName) Then Return False
            End With
            Return True
        End Function

#End Region

#Region "Public Method -DispStr-"

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        ''' 認証者番号をパディングした文字列
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------------------------
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property DispAuthNo() As String
            Get
                ' IsNumeric decides whether padding happens. "7" becomes "0007" and "123" becomes
                ' "0123". A value that already has four or more characters, such as "12345", comes
                ' back unchanged because PadLeft never truncates. Non-numeric text, including an
                ' empty AuthNo, gives an empty string. The width of 4 matches LENGTH_NUMBER.
                If IsNumeric(myAuthNo) Then
                    Return myAuthNo.PadLeft(4, CChar("0"c))
                Else
                    Return ""
                End If
            End Get
        End Property

#End Region

#Region "Public Method -SetDefault-"

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        ''' 初期値を代入する。
        ''' </summary>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------------------------
        Public Sub SetDefault()
            ' Writes the backing fields directly rather than through the properties, using the
            ' same literals as the field initializers.
            myAuthNo = ""
            myUserType = "User"
            myAddress = ""
            myUserName = ""
            myOverWritePassword = "True"
            myPassword = ""
            myTargetTrackType = "TrackName"
            myTrackID = ""
            myTrackName = ""

            ' Nested objects are reset in place rather than replaced, unlike
            ' CAuthenticationServerInfo.SetDefault, which creates new ones; anyone holding these
            ' objects sees the reset. For BwPrint and ColorPrint this sets LimitOn and Print to
            ' "False" and Limit to empty.
            myFunctionLimit.SetDefault()
            myTotalPrint.SetDefault()
            myBwPrint.SetDefault()
            myColorPrint.SetDefault()

            myColorSend.SetDefault()

            myCardAuthData = "NoExist"

            myBiometricAuthData = "NoExist"

            myBoxNumberLimit.SetDefault()
            myReferLicence.SetDefault()
            myServerName = ""
        End Sub

#End Region

    End Class
End Namespace
