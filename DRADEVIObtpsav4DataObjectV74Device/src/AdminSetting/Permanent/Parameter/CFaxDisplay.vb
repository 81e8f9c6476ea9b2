Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Seven free-text fields with no fixed values defined here. There is no XmlType, so the XML
    ''' type name is the class name.
    ''' </summary>
    Public Class CFaxDisplay
        ''' <summary>
        ''' Every field starts as "", so Equals works on a fresh object and missing XML elements
        ''' read as "".
        ''' </summary>
        Public Sub New()
            myDisplay = ""
            mySearchKey = ""
            myWellUse = ""
            myPage = ""
            myAddressType = ""
            myAutoChangeReceiveDisplay = ""
            myAutoChangeSendDisplay = ""
        End Sub

        ''' <summary>
        ''' A flat copy of seven strings. Strings cannot change in place, so the copy shares nothing
        ''' that can be altered.
        ''' </summary>
        Public Function Copy() As CFaxDisplay
            Dim copyValue As New CFaxDisplay
            With copyValue
                .Display = Me.Display
                .SearchKey = Me.SearchKey
                .WellUse = Me.WellUse
                .Page = Me.Page
                .AddressType = Me.AddressType
                .AutoChangeReceiveDisplay = Me.AutoChangeReceiveDisplay
                .AutoChangeSendDisplay = Me.AutoChangeSendDisplay
            End With
            Return copyValue
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, and no field on this object may be set to Nothing. Any
        ''' field difference, including letter case, gives False. A new field has to be added here,
        ''' in Copy and in the constructor.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CFaxDisplay) As Boolean
            With objInfo
                If Not Me.Display.Equals(.Display) Then Return False
                If Not Me.SearchKey.Equals(.SearchKey) Then Return False
                If Not Me.WellUse.Equals(.WellUse) Then Return False
                If Not Me.Page.Equals(.Page) Then Return False
                If Not Me.AddressType.Equals(.AddressType) Then Return False
                If Not Me.AutoChangeReceiveDisplay.Equals(.AutoChangeReceiveDisplay) Then Return False
                If Not Me.AutoChangeSendDisplay.Equals(.AutoChangeSendDisplay) Then Return False
            End With

            Return True
        End Function


        Private myDisplay As String
        ''' <summary>
        ''' 表示
        ''' </summary>
        Public Property Display() As String
            Get
                Return myDisplay
            End Get
            Set(ByVal value As String)
                myDisplay = value
            End Set
        End Property

        Private mySearchKey As String
        ''' <summary>
        ''' 検索キー
        ''' </summary>
        Public Property SearchKey() As String
            Get
                Return mySearchKey
            End Get
            Set(ByVal value As String)
                mySearchKey = value
            End Set
        End Property

        Private myWellUse As String
        ''' <summary>
        ''' よく使うFAX
        ''' </summary>
        Public Property WellUse() As String
            Get
                Return myWellUse
            End Get
            Set(ByVal value As String)
                myWellUse = value
            End Set
        End Property

        Private myPage As String
        ''' <summary>
        ''' ページ数
        ''' </summary>
        Public Property Page() As String
            Get
                Return myPage
            End Get
            Set(ByVal value As String)
                myPage = value
            End Set
        End Property

        Private myAddressType As String
        ''' <summary>
        ''' アドレスタイプ
        ''' </summary>
        Public Property AddressType() As String
            Get
                Return myAddressType
            End Get
            Set(ByVal value As String)
                myAddressType = value
            End Set
        End Property

        Private myAutoChangeReceiveDisplay As String
        ''' <summary>
        ''' 受信時の自動切り替え画面
        ''' </summary>
        Public Property AutoChangeReceiveDisplay() As String
            Get
                Return myAutoChangeReceiveDisplay
            End Get
            Set(ByVal value As String)
                myAutoChangeReceiveDisplay = value
            End Set
        End Property

        Private myAutoChangeSendDisplay As String
        ''' <summary>
        ''' 送信時の自動切り替え画面
        ''' </summary>
        Public Property AutoChangeSendDisplay() As String
            Get
                Return myAutoChangeSendDisplay
            End Get
            Set(ByVal value As String)
                myAutoChangeSendDisplay = value
            End Set
        End Property
    End Class
End Namespace
