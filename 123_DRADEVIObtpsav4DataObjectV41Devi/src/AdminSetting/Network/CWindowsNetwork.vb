' Holds Windows network settings: three plain strings, three child setting objects and two
' switches stored as text. The constructor sets every field, so Copy and Equals can dereference
' them. Copy takes the children from their own Copy, and Equals compares all eight members in
' order. The two switches follow different conventions. DirectHosting holds "On"/"Off" and is
' exposed as IsEnableDirectHosting, while myEnable holds a Boolean converted to text and is
' reached only through IsEnable.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' Windows設定情報
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="WindowsNetwork")> _
   Public Class CWindowsNetwork
        Private myWorkGroup As String
        Private myHost As String
        Private myComment As String
        Private myScanFunction As CScanFunction
        Private myPrintFunction As CPrintFunction
        Private myWins As CWins
        ''' <summary>
        ''' Holds the text form of a Boolean ("True"/"False") rather than On/Off. It has no public
        ''' String property, so outside code reaches it only through IsEnable, and Copy sets the
        ''' field directly.
        ''' </summary>
        Private myEnable As String
        ''' <summary>
        ''' On/Off text, read and written both through the DirectHosting property and through
        ''' IsEnableDirectHosting.
        ''' </summary>
        Private myDirectHosting As String

        ''' <summary>
        ''' Used only for DirectHosting; myEnable does not use these literals.
        ''' </summary>
        Private Const FUNC_STATUS_ON As String = "On"
        Private Const FUNC_STATUS_OFF As String = "Off"

        ''' <summary>
        ''' ワークグループ プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>プロパティ値</returns>
        ''' <remarks></remarks>
        Public Property WorkGroup() As String
            Get
                Return (myWorkGroup)
            End Get
            Set(ByVal Value As String)
                myWorkGroup = Value
            End Set
        End Property

        ''' <summary>
        ''' ホスト名 プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>プロパティ値</returns>
        ''' <remarks></remarks>
        Public Property Host() As String
            Get
                Return (myHost)
            End Get
            Set(ByVal Value As String)
                myHost = Value
            End Set
        End Property

        ''' <summary>
        ''' コメント プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>プロパティ値</returns>
        ''' <remarks></remarks>
        Public Property Comment() As String
            Get
                Return (myComment)
            End Get
            Set(ByVal Value As String)
                myComment = Value
            End Set
        End Property


        ''' <summary>
        ''' スキャン機能設定 プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>プロパティ値</returns>
        ''' <remarks></remarks>
        Public Property ScanFunction() As CScanFunction
            Get
                Return (myScanFunction)
            End Get
            Set(ByVal Value As CScanFunction)
                myScanFunction = Value
            End Set
        End Property

        ''' <summary>
        ''' プリント機能設定 プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>プロパティ値</returns>
        ''' <remarks></remarks>
        Public Property PrintFunction() As CPrintFunction
            Get
                Return (myPrintFunction)
            End Get
            Set(ByVal Value As CPrintFunction)
                myPrintFunction = Value
            End Set
        End Property

        ''' <summary>
        ''' Wins設定　プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>プロパティ値</returns>
        ''' <remarks>Wins設定　プロパティ</remarks>
        Public Property Wins() As CWins
            Get
                Return (myWins)
            End Get
            Set(ByVal Value As CWins)
                myWins = Value
            End Set
        End Property

        ''' <summary>
        ''' ダイレクトホスティング プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>プロパティ値</returns>
        ''' <remarks></remarks>
        Public Property DirectHosting() As String
            Get
                Return (myDirectHosting)
            End Get
            Set(ByVal Value As String)
                myDirectHosting = Value
            End Set
        End Property

        ''' <summary>
        ''' オブジェクト生成
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Strings start empty rather than Nothing, so the String.Equals calls in Equals work
            ' on a fresh instance.
            myWorkGroup = ""
            myHost = ""
            myComment = ""
            myScanFunction = New CScanFunction()
            myPrintFunction = New CPrintFunction()
            myWins = New CWins()
            ' Assigning False to a String field stores the text "False", which IsEnable converts
            ' back to False.
            myEnable = False
            myDirectHosting = FUNC_STATUS_OFF
        End Sub

        ''' <summary>
        ''' コピー生成
        ''' </summary>
        ''' <returns>生成オブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWindowsNetwork
            ' myEnable is carried over as held, so the copy keeps the same IsEnable state.
            ' Child records are copied through their own Copy.
            Dim objInfo As CWindowsNetwork = New CWindowsNetwork()

            With objInfo
                .WorkGroup = Me.WorkGroup
                .Host = Me.Host
                .Comment = Me.Comment
                .ScanFunction = Me.ScanFunction.Copy
                .PrintFunction = Me.PrintFunction.Copy
                .Wins = Me.Wins.Copy
                .DirectHosting = Me.DirectHosting
                .myEnable = Me.myEnable
            End With

            Return (objInfo)
        End Function

        ''' <summary>
        ''' オブジェクト比較関数
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>比較結果(True:等しい,False:異なる)</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CWindowsNetwork) As Boolean
            ' objInfo must not be Nothing. The string members use ordinal, case-sensitive
            ' String.Equals, so "Off" and "off" differ for DirectHosting.
            With objInfo
                If Not Me.WorkGroup.Equals(.WorkGroup) Then
                    Return False
                End If
                If Not Me.Host.Equals(.Host) Then
                    Return False
                End If
                If Not Me.Comment.Equals(.Comment) Then
                    Return False
                End If
                If Not Me.ScanFunction.Equals(.ScanFunction) Then
                    Return False
                End If
                If Not Me.PrintFunction.Equals(.PrintFunction) Then
                    Return False
                End If
                If Not Me.Wins.Equals(.Wins) Then
                    Return False
                End If
                If Not Me.DirectHosting.Equals(.DirectHosting) Then
                    Return False
                End If
                ' The switch is compared as a Boolean, not as text. "True" and "true" in myEnable
                ' therefore count as equal, and text that cannot be converted throws
                ' InvalidCastException.
                If Not Me.IsEnable.Equals(.IsEnable) Then
                    Return False
                End If
            End With

            Return (True)
        End Function

        ''' <summary>
        ''' Enableプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>プロパティ値(True:有効,False:無効)</returns>
        ''' <remarks>プロパティ値の内部データはSystem.String形式で保持します</remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableDirectHosting() As Boolean
            Get
                ' Only exactly "Off" reads as disabled; any other text, including "", reads as
                ' enabled.
                If myDirectHosting = FUNC_STATUS_OFF Then
                    Return (False)
                Else
                    Return (True)
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes only "On" or "Off", which the getter above reads back consistently.
                If Value = True Then
                    Me.myDirectHosting = FUNC_STATUS_ON
                Else
                    Me.myDirectHosting = FUNC_STATUS_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Enableプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>プロパティ値(True:有効,False:無効)</returns>
        ''' <remarks>プロパティ値の内部データはSystem.String形式で保持します</remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Converts the stored text with VB rules: "True" gives True, "False" gives False,
                ' and a numeric string such as "0" gives False. Text that is neither a Boolean
                ' literal nor a number throws InvalidCastException.
                Return (CType(myEnable, Boolean))
            End Get
            Set(ByVal Value As Boolean)
                ' Stores "True" or "False", which the getter reads back unchanged.
                myEnable = CType(Value, String)
            End Set
        End Property

    End Class

End Namespace
