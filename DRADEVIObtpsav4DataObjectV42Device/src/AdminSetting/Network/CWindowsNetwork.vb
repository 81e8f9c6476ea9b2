' Holds the Windows network settings: three strings, three nested SMB and WINS parameter objects,
' and two on/off states. Direct Hosting is stored and serialized as the text "On" or "Off" and
' read as a Boolean through IsEnableDirectHosting. The general enable flag sits in a private
' string reached only through IsEnable, which the serializer skips. It is therefore neither
' written to nor read from XML, and a deserialized instance starts with it False. Copy and Equals
' cover every member, nested objects included, and Equals stops at the first difference.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    ''' <summary>
    ''' Windowsネットワークを保持するクラス
    ''' </summary>
    <XmlType(TypeName:="WindowsNetwork")> _
Public Class CWindowsNetwork

#Region " Enumerated and Const Values "

        '機能ステータス
        Private Const FUNC_STATUS_ON As String = "On"
        ''' <summary>
        ''' IsEnableDirectHosting treats only this exact text as off; any other DirectHosting value,
        ''' including an empty string, reads as on.
        ''' </summary>
        Private Const FUNC_STATUS_OFF As String = "Off"

#End Region

#Region " Property "

        ''' <summary>
        ''' ワークグループ
        ''' </summary>
        Private myWorkGroup As String = ""
        ''' <summary>
        ''' ワークグループ
        ''' </summary>
        Public Property WorkGroup() As String
            Get
                WorkGroup = myWorkGroup
            End Get
            Set(ByVal Value As String)
                ' Kept as given; Equals compares with String.Equals, so "GROUP" and "group" count
                ' as different work groups.
                myWorkGroup = Value
            End Set
        End Property

        ''' <summary>
        ''' ホスト名
        ''' </summary>
        Private myHost As String = ""
        ''' <summary>
        ''' ホスト名
        ''' </summary>
        Public Property Host() As String
            Get
                Host = myHost
            End Get
            Set(ByVal Value As String)
                ' The default is an empty string rather than Nothing, which lets Equals call
                ' Host.Equals on a fresh instance without a null error; the same holds for
                ' WorkGroup and Comment.
                myHost = Value
            End Set
        End Property

        ''' <summary>
        ''' コメント
        ''' </summary>
        Private myComment As String = ""
        ''' <summary>
        ''' コメント
        ''' </summary>
        Public Property Comment() As String
            Get
                Comment = myComment
            End Get
            Set(ByVal Value As String)
                myComment = Value
            End Set
        End Property

        ''' <summary>
        ''' SMB Scan Function
        ''' </summary>
        Private myScanFunction As New Network.Parameter.CScanFunction
        ''' <summary>
        ''' SMB Scan Function
        ''' </summary>
        Public Property ScanFunction() As Network.Parameter.CScanFunction
            Get
                ScanFunction = myScanFunction
            End Get
            Set(ByVal Value As Network.Parameter.CScanFunction)
                ' Replaces the reference, so the passed object is shared with the caller; Copy
                ' avoids that by storing ScanFunction.Copy, and PrintFunction and Wins behave the
                ' same way.
                myScanFunction = Value
            End Set
        End Property

        ''' <summary>
        ''' SMB Print Function
        ''' </summary>
        Private myPrintFunction As New Network.Parameter.CPrintFunction
        ''' <summary>
        ''' SMB Print Function
        ''' </summary>
        Public Property PrintFunction() As Network.Parameter.CPrintFunction
            Get
                PrintFunction = myPrintFunction
            End Get
            Set(ByVal Value As Network.Parameter.CPrintFunction)
                myPrintFunction = Value
            End Set
        End Property


        ''' <summary>
        ''' WINS(Windows Internet Naming Service)
        ''' </summary>
        Private myWins As New Network.Parameter.CWins
        ''' <summary>
        ''' WINS(Windows Internet Naming Service)
        ''' </summary>
        Public Property Wins() As Network.Parameter.CWins
            Get
                Wins = myWins
            End Get
            Set(ByVal Value As Network.Parameter.CWins)
                myWins = Value
            End Set
        End Property

        ''' <summary>
        ''' Direct Hosting(Scan/Print) 
        ''' </summary>
        ''' <remarks>
        ''' SMB1.0, NetBIOS, WINSを無効にする
        ''' </remarks>
        Private myEnable As String = False
        ''' <summary>
        ''' Starts as "Off", which IsEnableDirectHosting reads as False. The private flag declared
        ''' just above starts as the text "False", the string form of the Boolean literal, and
        ''' IsEnable converts it back.
        ''' </summary>
        Private myDirectHosting As String = FUNC_STATUS_OFF
        ''' <summary>
        ''' Direct Hosting(Scan/Print) 
        ''' </summary>
        ''' <remarks>
        ''' SMB1.0, NetBIOS, WINSを無効にする
        ''' </remarks>
        Public Property DirectHosting() As String
            Get
                DirectHosting = myDirectHosting
            End Get
            Set(ByVal Value As String)
                ' Any text is accepted; because only "Off" reads as disabled, assigning "False"
                ' here makes IsEnableDirectHosting return True.
                myDirectHosting = Value
            End Set
        End Property

#End Region

#Region " Constructor "

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            '何もしない
        End Sub

#End Region

#Region " Public Methods "

        ''' <summary>
        ''' クラスのコピーを作成する
        ''' </summary>
        Public Function Copy() As CWindowsNetwork

            ' The new instance's field initialisers create default nested objects first; the
            ' assignments below overwrite each of them.
            Dim cpy As New CWindowsNetwork

            With cpy
                .WorkGroup = WorkGroup
                .Host = Host
                .Comment = Comment
                ' Nested objects are copied through their own Copy; strings are assigned directly
                ' because they are immutable.
                .ScanFunction = ScanFunction.Copy
                .PrintFunction = PrintFunction.Copy
                .Wins = Wins.Copy
                .DirectHosting = DirectHosting
                ' The enable flag has no string property, so it is carried over through IsEnable;
                ' the Boolean round trip writes "True" or "False" into the copy's field.
                .IsEnable = IsEnable
            End With

            Copy = cpy

        End Function

        ''' <summary>
        ''' 指定されたクラスの内容と等価であるかを返す
        ''' </summary>
        Public Function Equals(ByVal objInfo As CWindowsNetwork) As Boolean

            ' objInfo must not be Nothing, since the first member read on it throws. String
            ' members use String.Equals, which is ordinal and case-sensitive.
            With objInfo

                If WorkGroup.Equals(.WorkGroup) = False Then
                    Return False
                End If

                If Host.Equals(.Host) = False Then
                    Return False
                End If

                If Comment.Equals(.Comment) = False Then
                    Return False
                End If

                If ScanFunction.Equals(.ScanFunction) = False Then
                    Return False
                End If

                If PrintFunction.Equals(.PrintFunction) = False Then
                    Return False
                End If

                If Wins.Equals(.Wins) = False Then
                    Return False
                End If

                If DirectHosting.Equals(.DirectHosting) = False Then
                    Return False
                End If

                ' The flags are compared after conversion to Boolean, so only their truth values
                ' matter, not the text in the fields.
                If IsEnable.Equals(.IsEnable) = False Then
                    Return False
                End If

            End With

            ' Reached only when all eight members matched.
            Return True

        End Function

#End Region

#Region " Properties Using In Sharp "

        ''' <summary>
        ''' Direct Hosting(SMB1.0, NetBIOS, WINS) 使用フラグ(True:有効)
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableDirectHosting() As Boolean
            Get
                ' Any value not equal to "Off" returns True, so "" or "True" in DirectHosting
                ' reads as enabled.
                If myDirectHosting = FUNC_STATUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes only "On" or "Off", so this setter replaces whatever other text
                ' DirectHosting held.
                If Value Then
                    myDirectHosting = FUNC_STATUS_ON
                Else
                    myDirectHosting = FUNC_STATUS_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Windowsネットワーク使用フラグ(True:使用)
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Converts the stored text to Boolean; the field is set only by its initialiser
                ' and by the setter below, so it holds "False" or "True" and the conversion
                ' succeeds.
                IsEnable = myEnable
            End Get
            Set(ByVal value As Boolean)
                ' The Boolean is stored in its text form, "True" or "False".
                myEnable = value
            End Set
        End Property

#End Region

End Class
End Namespace
