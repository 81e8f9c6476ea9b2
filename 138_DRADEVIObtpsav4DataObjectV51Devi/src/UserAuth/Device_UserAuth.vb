' Holds user authentication settings as XML-serializable objects whose On/Off switches are stored
' as strings and exposed through Boolean wrapper properties. CAuthCapability keeps a maximum entry
' count as a string, an authentication data object, a default authentication type and a middle
' server switch. CAuthCustomPatternSetting keeps a pattern selection, separate custom patterns for
' copy and scan, and an all-users switch. Constructors fill every field with a new object or a
' constant. Copy and the typed Equals overloads walk the same fields and delegate nested objects
' to their own Copy and Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter

Namespace UserAuth
    ''' <summary>
    ''' 認証機能：認証回数管理設定：カスタム設定
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device.UserAuth")> _
    Public Class CAuthCapability
        ''' <summary>
        ''' These are the strings MiddleServerUse holds. IsMiddleServerUse compares against them
        ''' case-sensitively.
        ''' </summary>
        Public Const Const_ON As String = "On"
        Public Const Const_OFF As String = "Off"
        ''' <summary>
        ''' Candidate values for DefaultAuthType. The setter accepts any string without checking it
        ''' against these.
        ''' </summary>
        Public Const DefaultAuthType_Device As String = "Device"
        Public Const DefaultAuthType_Server As String = "Server"
        ''' <summary>
        ''' MaxEntry is kept as a string, so Equals treats "0" and "00" as different values.
        ''' </summary>
        Private myMaxEntry As String
        Private myAuthData As CAuthData
        Private myDefaultAuthType As String
        Private myMiddleServerUse As String             'JCHg301:MiddleServerUse(On/Off)
        ''' <summary>
        ''' 認証回数
        ''' </summary>
        ''' <remarks></remarks>
        Public Property MaxEntry() As String
            Get
                Return myMaxEntry
            End Get
            Set(ByVal value As String)
                myMaxEntry = value
            End Set
        End Property

        ''' <summary>
        ''' Auth Object
        ''' </summary>
        ''' <remarks></remarks>
        Public Property AuthData() As CAuthData
            Get
                Return myAuthData
            End Get
            Set(ByVal value As CAuthData)
                myAuthData = value
            End Set
        End Property

        ''' <summary>
        ''' デフォルト認証タイプ
        ''' </summary>
        ''' <remarks></remarks>
        Public Property DefaultAuthType() As String
            Get
                Return myDefaultAuthType
            End Get
            Set(ByVal value As String)
                myDefaultAuthType = value
            End Set
        End Property

        ''' <summary>
        ''' MiddleServerUse(On/Off)
        ''' </summary>
        ''' <remarks>JCHg138:new item added</remarks>
        Public Property MiddleServerUse() As String
            Get
                Return myMiddleServerUse
            End Get
            Set(ByVal value As String)
                myMiddleServerUse = value
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Defaults are an entry count of "0", a new CAuthData, middle server off and device
            ' authentication. No field is Nothing after construction, so Equals can call
            ' String.Equals on each of them.
            myMaxEntry = "0"
            myAuthData = New CAuthData
            myMiddleServerUse = Const_OFF
            myDefaultAuthType = DefaultAuthType_Device
        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CAuthCapability
            Dim objInfo As New CAuthCapability
            With objInfo
                .MaxEntry = Me.MaxEntry
                ' AuthData is rebuilt through its own Copy, while the three strings are assigned
                ' directly as immutable values.
                .AuthData = Me.AuthData.Copy
                .DefaultAuthType = Me.DefaultAuthType
                .MiddleServerUse = Me.MiddleServerUse
            End With
            Copy = objInfo
        End Function

        ''' <summary>
        ''' イコール判定
        ''' </summary>
        ''' <remarks></remarks> 
        Public Overloads Function Equals(ByVal objInfo As CAuthCapability) As Boolean
            ' objInfo must not be Nothing. Fields are checked in order, and the first mismatch
            ' assigns False and leaves the function.
            With objInfo
                If Not Me.MaxEntry.Equals(.MaxEntry) Then
                    Equals = False
                    Exit Function
                End If

                If Not Me.AuthData.Equals(.AuthData) Then
                    Equals = False
                    Exit Function
                End If

                If Not Me.DefaultAuthType.Equals(.DefaultAuthType) Then
                    Equals = False
                    Exit Function
                End If

                'JCHg138:MiddleServerUseのEqualsチェックを追加
                If Not Me.MiddleServerUse.Equals(.MiddleServerUse) Then
                    Equals = False
                    Exit Function
                End If
            End With
            ' Reached only when all four fields matched, including MiddleServerUse compared by
            ' exact string.
            Equals = True
        End Function

        ''' <summary>
        ''' MiddleServerUseの定数よりOn/Offを返す
        ''' </summary>
        ''' <value>ファンクションの設定はTrue,取消時はFalse</value>
        ''' <remarks>JCHg301:追加、ON/OFF定数なし対策を追加</remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsMiddleServerUse() As Boolean
            Get
                ' The getter writes back: a Nothing or empty MiddleServerUse is replaced by "Off"
                ' before testing. Reading IsMiddleServerUse can therefore change what Equals and
                ' serialization later see, for example turning an empty value into "Off".
                If String.IsNullOrEmpty(myMiddleServerUse) Then
                    myMiddleServerUse = Const_OFF
                End If

                ' Only the exact string "On" yields True. "ON", "on" or any other text yields
                ' False.
                If myMiddleServerUse.Equals(Const_ON) Then
                    IsMiddleServerUse = True
                Else
                    IsMiddleServerUse = False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter always stores one of the two constants, replacing whatever string was
                ' there before.
                If value Then
                    myMiddleServerUse = Const_ON
                Else
                    myMiddleServerUse = Const_OFF
                End If
            End Set
        End Property

    End Class

    ''' <summary>
    ''' 認証機能：拡張認証設定：カスタムパターン設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthCustomPatternSetting
        ''' <summary>
        ''' Same "On" and "Off" strings as the CAuthCapability constants, declared separately on
        ''' this class.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        Private mySelect As CPatternSettingSelect
        Private myCopyCustomPattern As CCustomPatternSetting
        Private myScanCustomPattern As CCustomPatternSetting
        Private myEveryUserPatternEnable As String

        '--------------------------------------------------------------------------------------------------
        '   Public外部変数定義
        '--------------------------------------------------------------------------------------------------
        ''' <summary>
        ''' パターン選択
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlElement(ElementName:="Select")> _
        Public Property SelectData() As CPatternSettingSelect
            Get
                ' The XmlElement attribute writes this property as an element named Select rather
                ' than SelectData.
                Return mySelect
            End Get
            Set(ByVal Value As CPatternSettingSelect)
                mySelect = Value
            End Set
        End Property
        ''' <summary>
        ''' コピー用カスタムパターン
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlElement(ElementName:="CopyCustomPattern")> _
        Public Property CopyCustomPattern() As CCustomPatternSetting
            Get
                Return myCopyCustomPattern
            End Get
            Set(ByVal Value As CCustomPatternSetting)
                myCopyCustomPattern = Value
            End Set
        End Property
        ''' <summary>
        ''' スキャン用カスタムパターン
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlElement(ElementName:="ScanCustomPattern")> _
        Public Property ScanCustomPattern() As CCustomPatternSetting
            Get
                Return myScanCustomPattern
            End Get
            Set(ByVal Value As CCustomPatternSetting)
                myScanCustomPattern = Value
            End Set
        End Property
        ''' <summary>
        ''' 全ユーザーパターン有効(On/Off)
        ''' </summary>
        ''' <remarks></remarks>
        Public Property EveryUserPatternEnable() As String
            Get
                Return myEveryUserPatternEnable
            End Get
            Set(ByVal Value As String)
                myEveryUserPatternEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Every field gets a new object or the Off constant, so Copy and Equals can call into
            ' them on a fresh instance.
            mySelect = New CPatternSettingSelect
            myCopyCustomPattern = New CCustomPatternSetting
            myScanCustomPattern = New CCustomPatternSetting
            myEveryUserPatternEnable = COMMON_OFF
        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CAuthCustomPatternSetting
            Dim objInfo As New CAuthCustomPatternSetting
            With objInfo
                ' Each nested object is rebuilt through its own Copy, so the result shares none of
                ' them with the source.
                .SelectData = Me.SelectData.Copy()
                .CopyCustomPattern = Me.CopyCustomPattern.Copy()
                .ScanCustomPattern = Me.ScanCustomPattern.Copy()
                .EveryUserPatternEnable = Me.EveryUserPatternEnable
            End With
            Copy = objInfo
        End Function

        ''' <summary>
        ''' イコール判定
        ''' </summary>
        ''' <remarks></remarks> 
        Public Overloads Function Equals(ByVal objInfo As CAuthCustomPatternSetting) As Boolean
            ' objInfo must not be Nothing. The four fields are compared in order, and the first
            ' difference returns False.
            With objInfo
                If Not Me.SelectData.Equals(.SelectData) Then
                    Equals = False
                    Exit Function
                End If
                If Not Me.CopyCustomPattern.Equals(.CopyCustomPattern) Then
                    Equals = False
                    Exit Function
                End If
                If Not Me.ScanCustomPattern.Equals(.ScanCustomPattern) Then
                    Equals = False
                    Exit Function
                End If
                If Not Me.EveryUserPatternEnable.Equals(.EveryUserPatternEnable) Then
                    Equals = False
                    Exit Function
                End If
            End With
            Equals = True
        End Function
        ''' <summary>
        ''' EveryUserPatternEnableの定数よりOn/Offを返す
        ''' </summary>
        ''' <value>ファンクションの設定はTrue,取消時はFalse</value>
        ''' <remarks>JCHg306:追加</remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEveryUserPatternEnable() As Boolean
            Get
                ' Uses the Visual Basic = operator rather than String.Equals and does not rewrite
                ' the field, unlike IsMiddleServerUse. A Nothing or empty value therefore reads as
                ' False and stays as it was.
                If myEveryUserPatternEnable = COMMON_ON Then
                    IsEveryUserPatternEnable = True
                Else
                    IsEveryUserPatternEnable = False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Stores one of the two constants, so after any set the string is exactly "On" or
                ' "Off".
                If value Then
                    myEveryUserPatternEnable = COMMON_ON
                Else
                    myEveryUserPatternEnable = COMMON_OFF
                End If
            End Set
        End Property

    End Class

End Namespace
