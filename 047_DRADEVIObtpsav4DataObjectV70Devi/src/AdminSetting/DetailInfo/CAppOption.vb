' Holds six option switches as "On"/"Off" strings, the form that XmlSerializer writes under the
' XmlType namespace. Each string is paired with an XmlIgnore Boolean property that reads the
' string case-insensitively and writes back the exact "On" or "Off". New defaults five switches to
' On and FileTypeNoLicence to Off. Copy transfers all six strings to a new instance. Equals
' compares the strings with ordinal, case-sensitive String.Equals, so the Boolean view and Equals
' can disagree: "on" and "On" both read as True, yet they are not equal.
Imports System.Xml.Serialization
Namespace AdminSetting.DetailInfo
    ''' <summary>
    ''' 標準アプリオプションON/OFF設定
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV70.Device.AdminSetting.DetailInfo")> _
    Public Class CAppOption

#Region "Field"
        ''' <summary>
        ''' bizhubRA
        ''' </summary>
        ''' <remarks></remarks>
        Private myBizhubRA As String

        ''' <summary>
        ''' Searchable PDFオプションのOn/Off
        ''' </summary>
        ''' <remarks></remarks>
        Private mySearchLdap As String

        ''' <summary>
        ''' File Type
        ''' </summary>
        ''' <remarks></remarks>
        Private myFileTypeNoLicence As String

        ''' <summary>
        ''' Ubiquitousオプションのクライアント側対換性On/Off
        ''' </summary>
        ''' <remarks></remarks>
        Private myUbiquitousClient As String

        ''' <summary>
        ''' Ubiquitousオプションのストレージ側対応On/Off
        ''' </summary>
        ''' <remarks></remarks>
        Private myUbiquitousStorage As String

        ''' <summary>
        ''' UserControl
        ''' </summary>
        ''' <remarks></remarks>
        Private myUserControlCnt As String

        ''' <summary>
        ''' 機能利用可(On)
        ''' </summary>
        ''' <remarks></remarks>
        Private Const FUNC_STAUS_ON As String = "On"

        ''' <summary>
        ''' 機能利用停止(Off)
        ''' </summary>
        ''' <remarks></remarks>
        Private Const FUNC_STAUS_OFF As String = "Off"
#End Region

#Region "Property"
        ''' <summary>
        ''' bizhubRA
        ''' </summary>
        ''' <value></value>
        ''' <returns>bizhubRA</returns>
        ''' <remarks></remarks>
        Public Property BizhubRA() As String
            Get
                ' This is the raw string as stored and serialized. The setter does no validation,
                ' so it may hold any text, including Nothing or a case variant such as "ON".
                Return myBizhubRA
            End Get
            Set(ByVal value As String)
                myBizhubRA = value
            End Set
        End Property

        ''' <summary>
        ''' Searchable PDFオプション
        ''' </summary>
        ''' <value></value>
        ''' <returns>Searchable PDFオプション</returns>
        ''' <remarks></remarks>
        Public Property SearchLdap() As String
            Get
                Return mySearchLdap
            End Get
            Set(ByVal value As String)
                mySearchLdap = value
            End Set
        End Property

        ''' <summary>
        ''' Ubiquitousオプションのクライアント側対換性
        ''' </summary>
        ''' <value></value>
        ''' <returns>Ubiquitousオプションのクライアント側対換性</returns>
        ''' <remarks></remarks>
        Public Property UbiquitousClient() As String
            Get
                Return myUbiquitousClient
            End Get
            Set(ByVal value As String)
                myUbiquitousClient = value
            End Set
        End Property

        ''' <summary>
        ''' Ubiquitousオプションのストレージ側対応
        ''' </summary>
        ''' <value></value>
        ''' <returns>Ubiquitousオプションのストレージ側対応</returns>
        ''' <remarks></remarks>
        Public Property UbiquitousStorage() As String
            Get
                Return myUbiquitousStorage
            End Get
            Set(ByVal value As String)
                myUbiquitousStorage = value
            End Set
        End Property

        ''' <summary>
        ''' File Type
        ''' </summary>
        ''' <value></value>
        ''' <returns>File Type</returns>
        ''' <remarks></remarks>
        Public Property FileTypeNoLicence() As String
            Get
                Return myFileTypeNoLicence
            End Get
            Set(ByVal value As String)
                myFileTypeNoLicence = value
            End Set
        End Property

        ''' <summary>
        ''' UserControl
        ''' </summary>
        ''' <value></value>
        ''' <returns>UserControl</returns>
        ''' <remarks></remarks>
        Public Property UserControlCnt() As String
            Get
                Return myUserControlCnt
            End Get
            Set(ByVal value As String)
                myUserControlCnt = value
            End Set
        End Property
#End Region

#Region "Constructor"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Every switch defaults to On except FileTypeNoLicence, so a fresh instance reads
            ' IsFileTypeNoLicence as False and the other five Boolean properties as True.
            ' XmlSerializer creates the object through this constructor before applying elements,
            ' so a switch absent from the XML keeps its default here.
            Me.BizhubRA = FUNC_STAUS_ON
            Me.SearchLdap = FUNC_STAUS_ON
            Me.FileTypeNoLicence = FUNC_STAUS_OFF
            Me.UbiquitousClient = FUNC_STAUS_ON
            Me.UbiquitousStorage = FUNC_STAUS_ON
            Me.UserControlCnt = FUNC_STAUS_ON
        End Sub
#End Region

#Region "Methods"
        ''' <summary>
        ''' インスタンスのコピーを返却
        ''' </summary>
        ''' <returns>当インスタンスのコピー</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAppOption
            Dim objCopy As CAppOption

            ' New sets the defaults first, and the assignments below overwrite them, so every
            ' value in the copy comes from Me. Writing a private field and writing through a
            ' property have the same effect here, because the setters only store the value.
            ' Strings are immutable, so sharing the references does not tie the two instances
            ' together.
            objCopy = New CAppOption
            objCopy.myBizhubRA = Me.myBizhubRA
            objCopy.mySearchLdap = Me.mySearchLdap
            objCopy.myFileTypeNoLicence = Me.myFileTypeNoLicence
            objCopy.mySearchLdap = Me.mySearchLdap
            objCopy.UbiquitousClient = Me.UbiquitousClient
            objCopy.UbiquitousStorage = Me.UbiquitousStorage
            objCopy.UserControlCnt = Me.UserControlCnt

            Return objCopy
        End Function

        ''' <summary>
        ''' オブジェクトのデータが一致しているか確認します
        ''' </summary>
        ''' <param name="objInfo">オブジェクト</param>
        ''' <returns>一致判定</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAppOption) As Boolean
            ' objInfo must not be Nothing, and neither may Me's strings, or the call throws
            ' NullReferenceException. A Nothing string in objInfo simply yields False. For
            ' example, Me.BizhubRA = "On" against objInfo.BizhubRA = "ON" returns False here, even
            ' though IsSupportBizhubRA is True for both.
            If Me.BizhubRA.Equals(objInfo.BizhubRA) = False Then
                Return False
            End If
            If Me.SearchLdap.Equals(objInfo.SearchLdap) = False Then
                Return False
            End If
            If Me.FileTypeNoLicence.Equals(objInfo.FileTypeNoLicence) = False Then
                Return False
            End If
            If Me.UbiquitousClient.Equals(objInfo.UbiquitousClient) = False Then
                Return False
            End If
            If Me.UbiquitousStorage.Equals(objInfo.UbiquitousStorage) = False Then
                Return False
            End If
            If Me.UserControlCnt.Equals(objInfo.UserControlCnt) = False Then
                Return False
            End If
            Return True
        End Function
#End Region

#Region "Property"
        ''' <summary>
        ''' bizhubRAのOn/Off状態をブール型で取得/設定します
        ''' </summary>
        ''' <value>True:On/False:Off</value>
        ''' <returns>bizhubRAのOn/Off状態</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsSupportBizhubRA() As Boolean
            Get
                ' Nothing and the empty string both count as Off. Checking them first also keeps
                ' ToUpper below from being called on Nothing.
                If Me.myBizhubRA Is Nothing OrElse Me.myBizhubRA.Length = 0 Then
                    Return False
                End If
                ' Matches "On" regardless of case, so "on" or "ON" give True, while "Off", "1" or
                ' any other text give False.
                If Me.myBizhubRA.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                ' Writes only "On" or "Off", so after any set the string also passes Equals
                ' against another instance that was set the same way.
                If value Then
                    Me.myBizhubRA = FUNC_STAUS_ON
                Else
                    Me.myBizhubRA = FUNC_STAUS_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' Searchable PDFオプションのOn/Off状態をブール型で取得/設定します
        ''' </summary>
        ''' <value>True:On/False:Off</value>
        ''' <returns>Searchable PDFオプションのOn/Off状態</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsSupportSearchLdap() As Boolean
            Get
                ' Reads mySearchLdap by the same rule as IsSupportBizhubRA: Nothing or an empty
                ' string give False, and "On" in any casing gives True.
                If Me.mySearchLdap Is Nothing OrElse Me.mySearchLdap.Length = 0 Then
                    Return False
                End If
                If Me.mySearchLdap.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                If value Then
                    Me.mySearchLdap = FUNC_STAUS_ON
                Else
                    Me.mySearchLdap = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' File TypeをブールON、OFFで取得/設定します
        ''' </summary>
        ''' <value>True:On/False:Off</value>
        ''' <returns>File TypeのOn/Off状態</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsFileTypeNoLicence() As Boolean
            Get
                ' For this switch the default from New is "Off", so a fresh instance returns False
                ' here; only a case variant of "On" changes that.
                If Me.myFileTypeNoLicence Is Nothing OrElse Me.myFileTypeNoLicence.Length = 0 Then
                    Return False
                End If
                If Me.myFileTypeNoLicence.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                ' Setting True writes "On", the only value that differs from this switch's
                ' default.
                If value Then
                    Me.myFileTypeNoLicence = FUNC_STAUS_ON
                Else
                    Me.myFileTypeNoLicence = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Ubiquitousオプションのクライアント側対換性のOn/Off状態をブール型で取得/設定します
        ''' </summary>
        ''' <value>True:On/False:Off</value>
        ''' <returns>Ubiquitousオプションのクライアント側対換性のOn/Off状態</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsSupportUbiquitousClient() As Boolean
            Get
                ' Reads myUbiquitousClient. Copy fills this field through the UbiquitousClient
                ' property rather than directly, and both paths store the same string.
                If Me.myUbiquitousClient Is Nothing OrElse Me.myUbiquitousClient.Length = 0 Then
                    Return False
                End If
                If Me.myUbiquitousClient.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                If value Then
                    Me.myUbiquitousClient = FUNC_STAUS_ON
                Else
                    Me.myUbiquitousClient = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Ubiquitousオプションのストレージ側対応のOn/Off状態をブール型で取得/設定します
        ''' </summary>
        ''' <value>True:On/False:Off</value>
        ''' <returns>Ubiquitousオプションのストレージ側対応のOn/Off状態</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsSupportUbiquitousStorage() As Boolean
            Get
                ' The whole string is compared after ToUpper without trimming, so text with
                ' spaces, such as " On", does not match and reads as False.
                If Me.myUbiquitousStorage Is Nothing OrElse Me.myUbiquitousStorage.Length = 0 Then
                    Return False
                End If
                If Me.myUbiquitousStorage.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                If value Then
                    Me.myUbiquitousStorage = FUNC_STAUS_ON
                Else
                    Me.myUbiquitousStorage = FUNC_STAUS_OFF
                End If
            End Set
        End Property


        ''' <summary>
        ''' UserControlをブールON、OFFで取得/設定します
        ''' </summary>
        ''' <value>True:On/False:Off</value>
        ''' <returns>UserControlのOn/Off状態</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsUserControlCnt() As Boolean
            Get
                ' The Nothing case arises only if Nothing was assigned later, since New sets this
                ' switch to "On".
                If Me.myUserControlCnt Is Nothing OrElse Me.myUserControlCnt.Length = 0 Then
                    Return False
                End If
                If Me.myUserControlCnt.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                ' Setting False writes "Off"; reading it back gives False, and Equals then matches
                ' another instance holding exactly "Off".
                If value Then
                    Me.myUserControlCnt = FUNC_STAUS_ON
                Else
                    Me.myUserControlCnt = FUNC_STAUS_OFF
                End If
            End Set
        End Property
#End Region
    End Class
End Namespace
