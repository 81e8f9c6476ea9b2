' Describes one screen: an ID, message text, a type string, a list of link buttons and an
' authentication block, all XML-serializable under the UserAuth namespace. Copy produces a new
' instance, assigning the strings directly and replacing the button list and authentication with
' the results of their own Copy methods. Equals checks the same five members in declaration order
' and returns at the first difference. Both sides must therefore be instances whose string members
' are not Nothing.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter

Namespace UserAuth

    ''' <summary>
    ''' 画面情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable(), XmlType(Namespace:="DataObjectV322.Device.UserAuth")> _
    Public Class CScreenInf

#Region "Member valiables"
        ''' <summary>
        ''' The three strings start empty rather than Nothing because Equals calls String.Equals on
        ''' them directly.
        ''' </summary>
        Private myID As String = ""
        Private myMessage As String = ""
        Private myType As String = ""
        ''' <summary>
        ''' The nested list and authentication objects exist from construction, so Copy can call
        ''' their Copy methods right after creating a new instance.
        ''' </summary>
        Private myLinkButtonList As New CLinkButtonList
        Private myAutheintication As New CMiddleServerAuthentication
#End Region

#Region "public member method"

        ''' <summary>
        ''' 複製
        ''' </summary>
        ''' <returns>複製した画面情報</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CScreenInf
            Dim obj As New CScreenInf

            With obj
                .ID = ID
                .Message = Message
                .Type = Type
                ' Using the results of Copy keeps the new screen from holding the same list or
                ' authentication instance as this one.
                .LinkButtonList = LinkButtonList.Copy()
                .Autheintication = Autheintication.Copy()
            End With

            Return obj

        End Function

        ''' <summary>
        ''' 画面情報を比較する。
        ''' </summary>
        ''' <param name="objInfo">比較対象の設定情報</param>
        ''' <returns>一致すればTrue、異なればFalse</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CScreenInf) As Boolean

            ' Member reads on objInfo are not guarded. A Nothing argument therefore throws
            ' NullReferenceException instead of returning False, unlike CMiddleServerList.Equals.
            With objInfo

                ' String comparisons here are ordinal and case-sensitive, so an ID of "A" against
                ' "a" makes the screens unequal.
                If ID.Equals(.ID) = False Then
                    Return False
                End If
                If Message.Equals(.Message) = False Then
                    Return False
                End If
                If Type.Equals(.Type) = False Then
                    Return False
                End If
                If LinkButtonList.Equals(.LinkButtonList) = False Then
                    Return False
                End If
                If Autheintication.Equals(.Autheintication) = False Then
                    Return False
                End If

            End With

            Return True

        End Function
#End Region

#Region "public member properties"
        ''' <summary>
        ''' ID
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ID() As String
            Get
                Return myID
            End Get
            Set(ByVal value As String)
                myID = value
            End Set
        End Property

        ''' <summary>
        ''' Message
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Message() As String
            Get
                Return myMessage
            End Get
            Set(ByVal value As String)
                myMessage = value
            End Set
        End Property

        ''' <summary>
        ''' Type
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        ''' <summary>
        ''' LinkButtonList
        ''' </summary>
        ''' <remarks></remarks>
        Public Property LinkButtonList() As CLinkButtonList
            Get
                Return myLinkButtonList
            End Get
            Set(ByVal value As CLinkButtonList)
                myLinkButtonList = value
            End Set
        End Property

        ''' <summary>
        ''' MiddleServerAuthentication
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Autheintication() As CMiddleServerAuthentication
            Get
                Return myAutheintication
            End Get
            Set(ByVal value As CMiddleServerAuthentication)
                myAutheintication = value
            End Set
        End Property

#End Region

    End Class
End Namespace
