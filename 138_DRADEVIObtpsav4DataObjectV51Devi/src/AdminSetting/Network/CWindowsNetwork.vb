' Holds Windows network settings: workgroup, host and comment texts, nested scan, print and WINS
' blocks, a direct-hosting on/off text and an enable flag reached only as a Boolean. Copy and
' Equals cover every part, including the enable flag through IsEnable. The nested blocks go
' through their own Copy and Equals.
Imports System.Xml.Serialization
Namespace AdminSetting.Network
    <XmlType(TypeName:="WindowsNetwork")> _
    Public Class CWindowsNetwork

#Region " Propertyの定義 "
        ''' <summary>
        ''' Holds the value as text with no format or length check; WorkGroup, Host and Comment all
        ''' start as empty strings.
        ''' </summary>
        Private myWorkGroup As String = ""
        Public Property WorkGroup() As String
            Get
                Return myWorkGroup
            End Get
            Set(ByVal Value As String)
                myWorkGroup = Value
            End Set
        End Property

        Private myHost As String = ""
        Public Property Host() As String
            Get
                Return myHost
            End Get
            Set(ByVal Value As String)
                myHost = Value
            End Set
        End Property

        Private myComment As String = ""
        Public Property Comment() As String
            Get
                Return myComment
            End Get
            Set(ByVal Value As String)
                myComment = Value
            End Set
        End Property

        ''' <summary>
        ''' Created with the object so Copy and Equals can call into it without a Nothing check.
        ''' Setting it, PrintFunction or Wins to Nothing makes both raise NullReferenceException.
        ''' </summary>
        Private myScanFunction As New Parameter.CScanFunction
        Public Property ScanFunction() As Parameter.CScanFunction
            Get
                Return myScanFunction
            End Get
            Set(ByVal Value As Parameter.CScanFunction)
                myScanFunction = Value
            End Set
        End Property

        Private myPrintFunction As New Parameter.CPrintFunction
        Public Property PrintFunction() As Parameter.CPrintFunction
            Get
                Return myPrintFunction
            End Get
            Set(ByVal Value As Parameter.CPrintFunction)
                myPrintFunction = Value
            End Set
        End Property

        Private myWins As New Parameter.CWins
        Public Property Wins() As Parameter.CWins
            Get
                Return myWins
            End Get
            Set(ByVal Value As Parameter.CWins)
                myWins = Value
            End Set
        End Property

        ''' <summary>
        ''' Assigning the Boolean False to a String stores the text "False". IsEnable is the only
        ''' access to this field and is kept out of XML. Copy and Equals include it.
        ''' </summary>
        Private myEnable As String = False
        ''' <summary>
        ''' Because this is the field's only access and XmlIgnore keeps it out of XML, an object
        ''' read from XML starts with IsEnable False.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool reads the stored "True" or "False" text. The setter and initializer write
                ' only those two texts, so this conversion does not fail.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' Assigning a Boolean to the String field stores "True" or "False".
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' These two texts are the only values IsEnableDirectHosting stores.
        ''' </summary>
        Private Const FUNC_STATUS_ON As String = "On"
        Private Const FUNC_STATUS_OFF As String = "Off"
        ''' <summary>
        ''' DirectHosting is serialized as text and starts as "Off".
        ''' </summary>
        Private myDirectHosting As String = FUNC_STATUS_OFF
        Public Property DirectHosting() As String
            Get
                Return myDirectHosting
            End Get
            Set(ByVal value As String)
                myDirectHosting = value
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsEnableDirectHosting() As Boolean
            Get
                ' The test is for "Off", so any other text reads as True. For example, "On", and
                ' also an empty or Nothing value, give True.
                If myDirectHosting = FUNC_STATUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The setter stores only "On" or "Off".
                If Value Then
                    myDirectHosting = FUNC_STATUS_ON
                Else
                    myDirectHosting = FUNC_STATUS_OFF
                End If
            End Set
        End Property

#End Region

#Region " 共通関数 "
        ''' <summary>
        ''' オブジェクトのインスタンスを生成
        ''' </summary>
        ''' <returns>生成されたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWindowsNetwork
            Dim objNew As CWindowsNetwork
            objNew = New CWindowsNetwork
            With objNew
                .WorkGroup = WorkGroup
                .Host = Host
                .Comment = Comment
                ' Calls each nested block's own Copy instead of assigning the reference. Wins.Copy
                ' without parentheses is the same call.
                .ScanFunction = ScanFunction.Copy()
                .PrintFunction = PrintFunction.Copy()
                .Wins = Wins.Copy
                .DirectHosting = DirectHosting
                ' Round-tripping through the Boolean keeps the text as "True" or "False".
                .IsEnable = IsEnable
            End With
            Copy = objNew
        End Function

        ''' <summary>
        ''' オブジェクトの内容を自身と比較
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>True=同じ/False=異なる</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CWindowsNetwork) As Boolean
            With objInfo
                ' Compares strings ordinally and delegates the nested blocks to their Equals,
                ' stopping at the first difference. A Nothing argument raises
                ' NullReferenceException.
                If Not WorkGroup.Equals(.WorkGroup) Then Return False
                If Not Host.Equals(.Host) Then Return False
                If Not Comment.Equals(.Comment) Then Return False
                If Not ScanFunction.Equals(.ScanFunction) Then Return False
                If Not PrintFunction.Equals(.PrintFunction) Then Return False
                If Not Wins.Equals(.Wins) Then Return False
                If Not DirectHosting.Equals(.DirectHosting) Then Return False
                ' The Booleans are compared here, so the text form of the enable flag does not
                ' affect the result.
                If Not IsEnable.Equals(.IsEnable) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
