
' Holds the Windows networking settings as an XML type named WindowsNetwork: workgroup, host,
' comment, direct-hosting state, nested scan, print and WINS objects, and an enable flag. The
' constructor gives every field a non-Nothing starting value, and Copy and Equals rely on that
' because neither checks for Nothing. Two Boolean properties, both left out of the XML, convert to
' and from stored text: IsEnableDirectHosting uses "On"/"Off", and IsEnable uses "True"/"False".
' Copy carries every setting into a new instance, taking copies of the nested objects. Equals
' compares seven members in declaration order and stops at the first difference.
Namespace AdminSetting.Network

    '*******************************************************************************
    'Windowsネットワーク
    '*******************************************************************************
    <System.Xml.Serialization.XmlType(TypeName:="WindowsNetwork")> _
    Public Class CWindowsNetwork
        '*********************************************************************
        '	メンバ変数宣言
        '*********************************************************************
        'WorkGroup
        Private myWorkGroup As String
        'Host
        Private myHost As String
        'Comment
        Private myComment As String
        'ScanFunction
        Private myScanFunction As Parameter.CScanFunction
        'PrintFunction
        Private myPrintFunction As Parameter.CPrintFunction
        'Wins
        Private myWins As Parameter.CWins
        'Enable
        '接続未確定のため"False"で固定するので、XMLには保持しない
        Private myEnable As String
        'DirectHosting
        Private myDirectHosting As String

#Region "定数定義"
        '機能ステータス
        'On
        Private Const FUNC_STATUS_ON As String = "On"
        'Off
        Private Const FUNC_STATUS_OFF As String = "Off"
#End Region

        '*********************************************************************
        '	コンストラクタ
        '*********************************************************************
        Public Sub New()
            'メンバ変数を初期化
            myWorkGroup = ""
            myHost = ""
            myComment = ""
            ' The nested objects are created here so that Copy and Equals can call into them on a
            ' fresh instance.
            myScanFunction = New Parameter.CScanFunction
            myPrintFunction = New Parameter.CPrintFunction
            myWins = New Parameter.CWins
            ' Assigning the Boolean False to this String field converts it to the text "False".
            ' IsEnable's CBool reads that back as False.
            myEnable = False
            ' Starts as "Off", which IsEnableDirectHosting reads as False.
            myDirectHosting = FUNC_STATUS_OFF
        End Sub

        '*********************************************************************
        '	プロパティ
        '*********************************************************************
        ''' <summary>
        ''' WorkGroup
        ''' </summary>
        ''' <remarks></remarks>
        Public Property WorkGroup() As String
            Get
                WorkGroup = myWorkGroup
            End Get
            Set(ByVal Value As String)
                myWorkGroup = Value
            End Set
        End Property
        ''' <summary>
        ''' Host
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Host() As String
            Get
                Host = myHost
            End Get
            Set(ByVal Value As String)
                myHost = Value
            End Set
        End Property
        ''' <summary>
        ''' Comment
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Comment() As String
            Get
                Comment = myComment
            End Get
            Set(ByVal Value As String)
                myComment = Value
            End Set
        End Property
        ''' <summary>
        ''' ScanFunction
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ScanFunction() As Parameter.CScanFunction
            Get
                ScanFunction = myScanFunction
            End Get
            Set(ByVal Value As Parameter.CScanFunction)
                myScanFunction = Value
            End Set
        End Property
        ''' <summary>
        ''' PrintFunction
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PrintFunction() As Parameter.CPrintFunction
            Get
                PrintFunction = myPrintFunction
            End Get
            Set(ByVal Value As Parameter.CPrintFunction)
                myPrintFunction = Value
            End Set
        End Property
        ''' <summary>
        ''' Wins
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Wins() As Parameter.CWins
            Get
                Wins = myWins
            End Get
            Set(ByVal Value As Parameter.CWins)
                myWins = Value
            End Set
        End Property
        ''' <summary>
        ''' DirectHosting
        ''' </summary>
        ''' <remarks></remarks>
        Public Property DirectHosting() As String
            Get
                DirectHosting = myDirectHosting
            End Get
            Set(ByVal Value As String)
                myDirectHosting = Value
            End Set
        End Property

        '*********************************************************************
        '	機能説明 : コピー
        '	備考		:
        '*********************************************************************
        Public Function Copy() As CWindowsNetwork
            ' The copy keeps IsEnable, but Equals leaves it out. ScanFunction, PrintFunction and
            ' Wins must be non-Nothing.
            Copy = Nothing
            'ローカル変数の宣言
            Dim tmpData As CWindowsNetwork
            'コピーする
            tmpData = New CWindowsNetwork
            ' Strings are assigned directly. Each nested object is replaced by its own Copy, so
            ' the result shares none of them with the source.
            With tmpData
                'WorkGroup
                .WorkGroup = WorkGroup
                'Host
                .Host = Host
                'Comment
                .Comment = Comment
                'ScanFunction
                .ScanFunction = ScanFunction.Copy
                'PrintFunction
                .PrintFunction = PrintFunction.Copy
                'Wins
                .Wins = Wins.Copy
                'DirectHosting
                .DirectHosting = DirectHosting
                'IsEnable
                .IsEnable = IsEnable
            End With
            'オブジェクトを返す
            Copy = tmpData
        End Function

        '*********************************************************************
        '	機能説明 : 比較
        '	備考		:
        '*********************************************************************
        Public Function Equals(ByVal objInfo As CWindowsNetwork) As Boolean
            ' Starts False, so each Exit Function below returns False. Only reaching the end sets
            ' True.
            Equals = False
            'ローカル変数の宣言
            Dim tmpObj As CWindowsNetwork

            'WorkGroup設定が異なる場合
            tmpObj = objInfo
            ' Each comparison is ordinal and case-sensitive. objInfo must not be Nothing, and
            ' neither may any compared member on this instance.
            If Me.WorkGroup.Equals(tmpObj.WorkGroup) = False Then
                Exit Function
            End If
            'Host設定が異なる場合
            If Me.Host.Equals(tmpObj.Host) = False Then
                Exit Function
            End If
            'Comment設定が異なる場合
            If Me.Comment.Equals(tmpObj.Comment) = False Then
                Exit Function
            End If
            'ScanFunction設定が異なる場合
            If Me.ScanFunction.Equals(tmpObj.ScanFunction) = False Then
                Exit Function
            End If
            'PrintFunction設定が異なる場合
            If Me.PrintFunction.Equals(tmpObj.PrintFunction) = False Then
                Exit Function
            End If
            'Wins設定が異なる場合
            If Me.Wins.Equals(tmpObj.Wins) = False Then
                Exit Function
            End If
            'DirectHosting設定が異なる場合
            If Me.DirectHosting.Equals(tmpObj.DirectHosting) = False Then
                Exit Function
            End If
            'オブジェクトの解放
            tmpObj = Nothing
            Equals = True
        End Function

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableDirectHosting() As Boolean
            Get
                ' Only the text "Off" reads as False. Any other value reads as True, including an
                ' empty value or "Yes".
                If myDirectHosting = FUNC_STATUS_OFF Then
                    IsEnableDirectHosting = False
                Else
                    IsEnableDirectHosting = True
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter only ever writes "On" or "Off", so after a set, Equals compares one
                ' of these two values.
                If value Then
                    myDirectHosting = FUNC_STATUS_ON
                Else
                    myDirectHosting = FUNC_STATUS_OFF
                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool converts "True" and "False". Any other text in the field makes this getter
                ' throw.
                IsEnable = CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr of a Boolean gives "True" or "False", which reads back unchanged through
                ' the getter.
                myEnable = CStr(Value)
            End Set
        End Property

    End Class
End Namespace
