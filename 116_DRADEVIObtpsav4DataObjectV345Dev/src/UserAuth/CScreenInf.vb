' Describes one screen shown by a middle server: an ID, a message, a type string, a list of link
' buttons and an authentication object. The constructor fills every member with an empty string or
' a new object, so Copy and Equals can dereference them without null checks. Copy keeps the
' strings and takes the link-button list and authentication object from their own Copy. Equals
' compares all five members in declaration order and returns False at the first difference.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter
Namespace UserAuth
    ''' <summary>
    '''  画面情報(java対応ダミー）
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV345.Device.UserAuth")> _
    Public Class CScreenInf
        ''' <summary>
        ''' None of these fields has an initializer; the constructor is what sets them, and every
        ''' setter accepts Nothing.
        ''' </summary>
        Private myID As String
        Private myMessage As String
        Private myType As String
        Private myLinkButtonList As CLinkButtonList
        Private myAutheintication As CMiddleServerAuthentication

        ''' <summary>
        '''  ID
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ID() As String
            Get
                Return (myID)
            End Get
            Set(ByVal Value As String)
                myID = Value
            End Set
        End Property

        ''' <summary>
        '''  Message
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Message() As String
            Get
                Return (myMessage)
            End Get
            Set(ByVal Value As String)
                myMessage = Value
            End Set
        End Property

        ''' <summary>
        '''  Type
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Type() As String
            Get
                Return (myType)
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        ''' <summary>
        '''  LinkButtonList
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LinkButtonList() As CLinkButtonList
            Get
                Return (myLinkButtonList)
            End Get
            Set(ByVal Value As CLinkButtonList)
                myLinkButtonList = Value
            End Set
        End Property

        ''' <summary>
        '''  Autheintication
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Autheintication() As CMiddleServerAuthentication
            Get
                Return (myAutheintication)
            End Get
            Set(ByVal Value As CMiddleServerAuthentication)
                myAutheintication = Value
            End Set
        End Property

        ''' <summary>
        '''     コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Empty strings rather than Nothing let Equals call String.Equals on each field.
            myID = ""
            myMessage = ""
            myType = ""
            myLinkButtonList = New CLinkButtonList()
            myAutheintication = New CMiddleServerAuthentication()
        End Sub

        ''' <summary>
        '''     コピーを作成します。
        ''' </summary>
        ''' <returns>CScreenInf</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CScreenInf
            ' Strings are immutable, so assigning them directly is enough; the two object members
            ' take their Copy results instead.
            Dim cloneValue As New CScreenInf()
            With cloneValue
                .ID = Me.ID
                .Message = Me.Message
                .Type = Me.Type
                ' Throws NullReferenceException if LinkButtonList or Autheintication was set to
                ' Nothing.
                .LinkButtonList = Me.LinkButtonList.Copy()
                .Autheintication = Me.Autheintication.Copy()
            End With
            Return (cloneValue)
        End Function

        ''' <summary>
        '''     対象オブジェクトの値とすべてが一致するか調べます。
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>一致する場合は True を返します。</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CScreenInf) As Boolean

            ' Passing Nothing, or having ID, Message or Type set to Nothing on this instance,
            ' throws NullReferenceException; the string comparison is ordinal and case-sensitive.
            With objInfo
                If Me.ID.Equals(.ID) = False Then
                    Return (False)
                End If
                If Me.Message.Equals(.Message) = False Then
                    Return (False)
                End If
                If Me.Type.Equals(.Type) = False Then
                    Return (False)
                End If
                If Me.LinkButtonList.Equals(.LinkButtonList) = False Then
                    Return (False)
                End If
                If Me.Autheintication.Equals(.Autheintication) = False Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

    End Class
End Namespace
