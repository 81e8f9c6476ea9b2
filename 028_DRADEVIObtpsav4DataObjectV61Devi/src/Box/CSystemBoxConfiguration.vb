' Groups five system-box function settings, each a CSystemBoxConfigurationSetting of three text
' values: enabled state, document count and maximum document count. Both classes follow the same
' pattern as the other box data objects: the constructor fills every field with a non-null value,
' Copy rebuilds the object member by member, and Equals compares members in order and stops at the
' first difference. The outer class delegates Copy and Equals to its five settings, so a field
' added to the inner class reaches the outer Copy and Equals only through the inner ones.
Imports System.Xml.Serialization

Namespace Box
    ''' <summary>システムBoxの機能の設定値の情報を格納するクラス</summary>
    ''' <remarks>使用しません。</remarks>
    <XmlType(Namespace:="DataObjectV61.Device.Box")> _
    Public Class CSystemBoxConfiguration
        ''' <summary>蘇生プリントの設定値</summary>
        Private myRevival As CSystemBoxConfigurationSetting
        ''' <summary>ポーリング送信の設定値</summary>
        Private myPollingSend As CSystemBoxConfigurationSetting
        ''' <summary>確認プリントの設定値</summary>
        Private myConfirmationPrint As CSystemBoxConfigurationSetting
        ''' <summary>機密文書Boxの設定値</summary>
        Private mySecretDocument As CSystemBoxConfigurationSetting
        ''' <summary>強制メモリ受信の設定値</summary>
        Private myForceMemoryReceive As CSystemBoxConfigurationSetting

        ''' <summary>蘇生プリントの設定値
        ''' </summary>
        Public Property Revival() As CSystemBoxConfigurationSetting
            Get
                ' Set to a fresh setting by the constructor; Copy and Equals call into it, so it
                ' must not be Nothing.
                Return myRevival
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myRevival = Value
            End Set
        End Property
        ''' <summary>ポーリング送信の設定値
        ''' </summary>
        Public Property PollingSend() As CSystemBoxConfigurationSetting
            Get
                ' As with the other four settings, replacing this with Nothing makes Copy and
                ' Equals raise NullReferenceException.
                Return myPollingSend
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myPollingSend = Value
            End Set
        End Property
        ''' <summary>確認プリントの設定値
        ''' </summary>
        Public Property ConfirmationPrint() As CSystemBoxConfigurationSetting
            Get
                Return myConfirmationPrint
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myConfirmationPrint = Value
            End Set
        End Property
        ''' <summary>機密文書Boxの設定値
        ''' </summary>
        Public Property SecretDocument() As CSystemBoxConfigurationSetting
            Get
                Return mySecretDocument
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                mySecretDocument = Value
            End Set
        End Property
        ''' <summary>強制メモリ受信の設定値
        ''' </summary>
        Public Property ForceMemoryReceive() As CSystemBoxConfigurationSetting
            Get
                Return myForceMemoryReceive
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myForceMemoryReceive = Value
            End Set
        End Property

        ''' <summary>コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Five separate instances, so changing one function's setting never alters another's.
            myRevival = New CSystemBoxConfigurationSetting()
            myPollingSend = New CSystemBoxConfigurationSetting()
            myConfirmationPrint = New CSystemBoxConfigurationSetting()
            mySecretDocument = New CSystemBoxConfigurationSetting()
            myForceMemoryReceive = New CSystemBoxConfigurationSetting()
        End Sub
        ''' <summary>オブジェクトのコピーを作成する
        ''' </summary>
        ''' <returns>オブジェクトのコピー</returns>
        Public Function Copy() As CSystemBoxConfiguration
            Dim obj As New CSystemBoxConfiguration()

            With obj
                ' Every setting is copied through CSystemBoxConfigurationSetting.Copy, so the copy
                ' shares no setting object with the source.
                .Revival = Revival.Copy()
                .PollingSend = PollingSend.Copy()
                .ConfirmationPrint = ConfirmationPrint.Copy()
                .SecretDocument = SecretDocument.Copy()
                .ForceMemoryReceive = ForceMemoryReceive.Copy()
            End With

            Return obj
        End Function

        ''' <summary>オブジェクトの内容を比べる
        ''' </summary>
        ''' <param name="objInfo">比べるオブジェクト</param>
        ''' <returns>True:オブジェクトの内容が同じ時</returns>
        Public Overloads Function Equals(ByVal objInfo As CSystemBoxConfiguration) As Boolean

            With objInfo
                ' Each call resolves to the typed Equals overload of
                ' CSystemBoxConfigurationSetting; a Nothing objInfo raises NullReferenceException
                ' here.
                If Revival.Equals(.Revival) = False Then Return False
                If PollingSend.Equals(.PollingSend) = False Then Return False
                If ConfirmationPrint.Equals(.ConfirmationPrint) = False Then Return False
                If SecretDocument.Equals(.SecretDocument) = False Then Return False
                If ForceMemoryReceive.Equals(.ForceMemoryReceive) = False Then Return False
            End With

            ' Reached only when all five settings match.
            Return True
        End Function
    End Class

    ''' <summary>システムBoxの機能の設定値の情報を格納するクラス
    ''' </summary>
    ''' <remarks>使用しません。</remarks>
    <XmlType(Namespace:="DataObjectV61.Device.Box")> _
    Public Class CSystemBoxConfigurationSetting
        ''' <summary>機能の有効無効</summary>
        Private myEnable As String
        ''' <summary>文書数</summary>
        Private myNumberOfDocument As String
        ''' <summary>最大文書数</summary>
        Private myMaxNumberOfDocument As String

        ''' <summary>機能の有効無効
        ''' </summary>
        Public Property Enable() As String
            Get
                ' Free text with an empty default; nothing in this class checks it against a fixed
                ' set of values.
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>文書数
        ''' </summary>
        Public Property NumberOfDocument() As String
            Get
                ' Stored as text, so Equals compares it as a string: "05" and "5" count as
                ' different.
                Return myNumberOfDocument
            End Get
            Set(ByVal Value As String)
                myNumberOfDocument = Value
            End Set
        End Property
        ''' <summary>最大文書数
        ''' </summary>
        Public Property MaxNumberOfDocument() As String
            Get
                ' Also text; no check ties it to NumberOfDocument, so a count above the maximum is
                ' stored as given.
                Return myMaxNumberOfDocument
            End Get
            Set(ByVal Value As String)
                myMaxNumberOfDocument = Value
            End Set
        End Property

        ''' <summary>コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Empty defaults keep Copy and Equals free of Nothing references until a caller
            ' assigns Nothing.
            myEnable = ""
            myNumberOfDocument = ""
            myMaxNumberOfDocument = ""
        End Sub
        ''' <summary>オブジェクトのコピーを作成する
        ''' </summary>
        ''' <returns>オブジェクトのコピー</returns>
        Public Function Copy() As CSystemBoxConfigurationSetting
            Dim obj As New CSystemBoxConfigurationSetting()

            With obj
                ' Strings are assigned directly; sharing them is harmless because .NET strings are
                ' immutable.
                .Enable = Enable
                .NumberOfDocument = NumberOfDocument
                .MaxNumberOfDocument = MaxNumberOfDocument
            End With

            Return obj
        End Function

        ''' <summary>オブジェクトの内容を比べる
        ''' </summary>
        ''' <param name="objInfo">比べるオブジェクト</param>
        ''' <returns>True:オブジェクトの内容が同じ時</returns>
        Public Overloads Function Equals(ByVal objInfo As CSystemBoxConfigurationSetting) As Boolean

            With objInfo
                ' Ordinal, case-sensitive comparison in field order; a Nothing field on this side
                ' or a Nothing objInfo raises NullReferenceException, while a Nothing field only
                ' on objInfo yields False.
                If Enable.Equals(.Enable) = False Then Return False
                If NumberOfDocument.Equals(.NumberOfDocument) = False Then Return False
                If MaxNumberOfDocument.Equals(.MaxNumberOfDocument) = False Then Return False
            End With

            Return True
        End Function
    End Class
End Namespace
