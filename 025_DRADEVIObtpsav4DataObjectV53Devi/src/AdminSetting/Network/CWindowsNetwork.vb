' Holds the Windows network settings: the workgroup, host name and comment strings, the scan,
' print, WINS and SMB server sub-objects, an "On"/"Off" direct-hosting switch and an enable flag.
' It is serialized under the "WindowsNetwork" type name. Copy deep-copies the sub-objects and
' passes the strings over, and Equals checks the same members in order, returning False at the
' first difference. The enable flag is reached only through the XmlIgnore IsEnable property, so
' Copy and Equals go through its Boolean form instead of the stored text.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ' *********************************************************************************
    '	Windowsネットワーク設定オブジェクト定義クラス
    '
    '	機能：Windowsネットワーク設定の情報を格納する
    '	補足：
    ' *********************************************************************************
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="WindowsNetwork")> _
    Public Class CWindowsNetwork

        '******************************************************
        '* 定数定義
        Const FUNC_STATUS_ON As String = "On"
        ''' <summary>
        ''' The IsEnableDirectHosting setter writes only these two texts. Its getter treats anything
        ''' except "Off" as on.
        ''' </summary>
        Const FUNC_STATUS_OFF As String = "Off"

        '==================================================
        ' メンバ宣言
        Private myWorkGroup As String = ""
        ''' <summary>
        ''' The host name and comment start empty and are compared ordinally in Equals.
        ''' </summary>
        Private myHost As String = ""
        Private myComment As String = ""

        ''' <summary>
        ''' The sub-objects are created up front, because Copy and Equals use them without checking
        ''' for Nothing.
        ''' </summary>
        Private myScanFunction As New CScanFunction
        Private myPrintFunction As New CPrintFunction

        '2004/01/09
        Private myWins As New CWins

        ''' <summary>
        ''' Starts as "False". No public property exposes this string and IsEnable is XmlIgnore, so
        ''' the XML serializer does not write the value. A deserialized instance keeps this default.
        ''' </summary>
        Private myEnable As String = CStr(False)
        Private mySmbServerSetting As New CSmbServerSetting

        'for 118	2004/01/16
        Private myDirectHosting As String = FUNC_STATUS_OFF

        '==================================================
        '*プロパティ定義
        Public Property WorkGroup() As String
            Get
                Return myWorkGroup
            End Get
            Set(ByVal Value As String)
                myWorkGroup = Value
            End Set
        End Property

        Public Property Host() As String
            Get
                Return myHost
            End Get
            Set(ByVal Value As String)
                myHost = Value
            End Set
        End Property

        Public Property Comment() As String
            Get
                Return myComment
            End Get
            Set(ByVal Value As String)
                myComment = Value
            End Set
        End Property

        Public Property ScanFunction() As CScanFunction
            Get
                Return myScanFunction
            End Get
            Set(ByVal Value As CScanFunction)
                myScanFunction = Value
            End Set
        End Property

        Public Property PrintFunction() As CPrintFunction
            Get
                Return myPrintFunction
            End Get
            Set(ByVal Value As CPrintFunction)
                myPrintFunction = Value
            End Set
        End Property

        Public Property Wins() As CWins
            Get
                Return myWins
            End Get
            Set(ByVal Value As CWins)
                myWins = Value
            End Set
        End Property

        Public Property SmbServerSetting() As CSmbServerSetting
            Get
                Return mySmbServerSetting
            End Get
            Set(ByVal Value As CSmbServerSetting)
                mySmbServerSetting = Value
            End Set
        End Property

        'for 118	2004/01/16
        Public Property DirectHosting() As String
            Get
                ' Stored as "On"/"Off" text and serialized as is. IsEnableDirectHosting gives its
                ' Boolean reading.
                Return myDirectHosting
            End Get
            Set(ByVal Value As String)
                myDirectHosting = Value
            End Set
        End Property

        '==================================================
        'Function Name : Copy
        '
        '機能 : オブジェクトのコピーを行う
        '
        'Parameter : None
        'Return : CWindowsNetwork
        '
        '機能説明 : 自身のコピーを行い値を返します
        '
        '備考 : 
        '==================================================
        Public Function Copy() As CWindowsNetwork
            Dim wkObj As New CWindowsNetwork

            '自身のコピー
            With wkObj
                ' Strings are immutable, so assigning them directly still gives the copy its own
                ' values.
                .WorkGroup = WorkGroup
                .Host = Host
                .Comment = Comment

                ' Each sub-object's Copy is used, so the copy shares no mutable part with this
                ' instance.
                .ScanFunction = ScanFunction.Copy
                .PrintFunction = PrintFunction.Copy
                .Wins = Wins.Copy
                .SmbServerSetting = SmbServerSetting.Copy

                .DirectHosting = DirectHosting
                ' Copying through the Boolean form makes the copy's stored text the normalized
                ' CStr result. The source text must be readable by CBool, or this line throws.
                .IsEnable = IsEnable

            End With

            Copy = wkObj

        End Function

        '==================================================
        'Function Name : Equals
        '
        '機能 : 比較を行う
        '
        'Parameter : None
        'Return : True    比較元と同値である
        '         False   比較元と異なる値が存在する
        '
        '機能説明 : 比較元と比較を行う
        '
        '備考 : 
        '==================================================
        Public Overloads Function Equals(ByVal objInfo As CWindowsNetwork) As Boolean

            ' objInfo must not be Nothing, because the first member access on it would throw.
            With objInfo

                If WorkGroup.Equals(.WorkGroup) = False Then
                    ' Exit Function returns the Boolean default False, so each mismatch below ends
                    ' the method with False.
                    Exit Function
                End If

                If Host.Equals(.Host) = False Then
                    Exit Function
                End If

                If Comment.Equals(.Comment) = False Then
                    Exit Function
                End If

                If ScanFunction.Equals(.ScanFunction) = False Then
                    Exit Function
                End If

                If PrintFunction.Equals(.PrintFunction) = False Then
                    Exit Function
                End If

                If Wins.Equals(.Wins) = False Then
                    Exit Function
                End If

                If SmbServerSetting.Equals(.SmbServerSetting) = False Then
                    Exit Function
                End If

                If DirectHosting.Equals(.DirectHosting) = False Then
                    Exit Function
                End If

                ' The enable flag is compared as a Boolean, not as text. Stored values "true" and
                ' "True" therefore count as equal here, unlike the ordinal string comparisons
                ' above.
                If IsEnable <> .IsEnable Then
                    Exit Function
                End If

            End With

            Return True

        End Function

        <XmlIgnore()> _
        Public Property IsEnableDirectHosting() As Boolean
            Get
                ' Only the exact text "Off" reads as False. "on" or an empty string reads as True.
                If myDirectHosting = FUNC_STATUS_OFF Then
                    Return False
                Else
                    Return True
                End If

            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myDirectHosting = FUNC_STATUS_ON
                Else
                    myDirectHosting = FUNC_STATUS_OFF
                End If

            End Set
        End Property


        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' The stored text must be convertible by CBool, such as the "True" or "False" that
                ' the setter and the default give.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property

    End Class
End Namespace
