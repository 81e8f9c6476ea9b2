' Holds one system box setting as three text values: whether it is enabled, a shared use count and
' a shared maximum. Nothing is parsed or range-checked here, and Copy and Equals treat the values
' purely as strings.
Namespace Box
    ''' <summary>
    ''' システムＢＯＸコンフィグレーション設定
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV41.Device.Box")> _
    Public Class CSystemBoxConfigurationSetting
        ''' <summary>
        ''' All three start as "" so that Equals works on a new instance. Numbers are kept as text,
        ''' so no range is enforced on them.
        ''' </summary>
        Private myEnable As String = ""                 '有効/無効
        Private myNumberOfDocument As String = ""       '共有利用数
        Private myMaxNumberOfDocument As String = ""    '共有最大利用数

        ''' <summary>有効/無効</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>共有利用数</summary>
        Public Property NumberOfDocument() As String
            Get
                Return myNumberOfDocument
            End Get
            Set(ByVal Value As String)
                myNumberOfDocument = Value
            End Set
        End Property
        ''' <summary>共有最大利用数</summary>
        Public Property MaxNumberOfDocument() As String
            Get
                Return myMaxNumberOfDocument
            End Get
            Set(ByVal Value As String)
                myMaxNumberOfDocument = Value
            End Set
        End Property

        ''' <summary>コンストラクタ</summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 複製する
        ''' </summary>
        ''' <returns>複製した自身のインスタンス</returns>
        Public Overloads Function Copy() As CSystemBoxConfigurationSetting
            Dim ret As New CSystemBoxConfigurationSetting
            With ret
                ' Plain assignment is enough because strings are immutable, so the copy shares no
                ' mutable state with this instance.
                .Enable = Me.Enable                                 '有効/無効
                .NumberOfDocument = Me.NumberOfDocument             '共有利用数
                .MaxNumberOfDocument = Me.MaxNumberOfDocument       '共有最大利用数
            End With
            Return ret
        End Function

        ''' <summary>
        ''' データを比較する
        ''' </summary>
        ''' <param name="objInfo">比較対象クラス</param>
        ''' <returns>データが等しい場合、true</returns>
        Public Overloads Function Equals(ByVal objInfo As CSystemBoxConfigurationSetting) As Boolean
            ' The match is an ordinal string comparison, so "5" and "05" count as different even
            ' though they name the same number. objInfo must not be Nothing.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False                                                   '有効/無効
                If Me.NumberOfDocument.Equals(.NumberOfDocument) = False Then Return False                               '共有利用数
                If Me.MaxNumberOfDocument.Equals(.MaxNumberOfDocument) = False Then Return False                         '共有最大利用数
            End With
            Return True
        End Function

    End Class
End Namespace
