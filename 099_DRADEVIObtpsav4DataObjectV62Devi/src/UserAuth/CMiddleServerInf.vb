' Holds the user-authentication screen data tied to a middle server as an XML-serializable tree.
' CMiddleServerInf owns a language string, a CMiddleServerList of CMiddleServerControl items and a
' CScreenInf. CScreenInf in turn owns three text fields, a CLinkButtonList and a
' CMiddleServerAuthentication. Each class has a deep Copy that rebuilds the tree by calling Copy
' on its children. Each also has an Equals overload that compares field by field and stops at the
' first mismatch.
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter

Namespace UserAuth

	''' <summary>
	''' Maps the type into the DataObjectV62.Device.UserAuth XML namespace, the same one used by
	''' CMiddleServerList and CScreenInf.
	''' </summary>
	<Xml.Serialization.XmlTypeAttribute (Namespace:="DataObjectV62.Device.UserAuth")> _
	Public Class CMiddleServerInf

		''' <summary>
		''' Language starts as an empty string and the two child objects start as fresh instances,
		''' so Copy and Equals can call their members on a newly constructed object.
		''' </summary>
		Private myLanguage As String = ""
        Private myMiddleServerList As New CMiddleServerList
        Private myScreenInf As New CScreenInf

		Public Property Language() As String
			Get
				Return myLanguage
			End Get
			Set (ByVal Value As String)
				myLanguage = Value
			End Set
		End Property

        Public Property MiddleServerList() As CMiddleServerList
            Get
                Return myMiddleServerList
            End Get
            Set(ByVal Value As CMiddleServerList)
                myMiddleServerList = Value
            End Set
        End Property

        Public Property ScreenInf() As CScreenInf
            Get
                Return myScreenInf
            End Get
            Set(ByVal Value As CScreenInf)
                myScreenInf = Value
            End Set
        End Property

        ''' <summary>
        ''' Deep copy: the string is reused because strings are immutable, while the list and screen
        ''' data are rebuilt through their own Copy, so editing the copy's children leaves this
        ''' instance untouched.
        ''' </summary>
        Public Function Copy() As CMiddleServerInf
            Dim objCopy As New CMiddleServerInf
            With objCopy
                .Language = Me.Language
                .MiddleServerList = Me.MiddleServerList.Copy()
                .ScreenInf = Me.ScreenInf.Copy()
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' Compares language, then server list, then screen data, and returns False at the first
        ''' difference; String.Equals is ordinal and case-sensitive, so "en" and "EN" differ.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CMiddleServerInf) As Boolean
            With objInfo

                If Not Me.Language.Equals(.Language) Then
                    Return False
                End If
                ' CMiddleServerList.Equals returns False rather than failing when the other list
                ' is Nothing.
                If Not Me.MiddleServerList.Equals(.MiddleServerList) Then
                    Return False
                End If
                If Not Me.ScreenInf.Equals(.ScreenInf) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class


    ''' <summary>
    ''' Typed wrapper over CollectionBase's inner List that exposes only CMiddleServerControl items;
    ''' positions are zero-based and Add returns the index the new item landed at.
    ''' </summary>
    <Xml.Serialization.XmlTypeAttribute (Namespace:="DataObjectV62.Device.UserAuth")> _
    Public Class CMiddleServerList
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As CMiddleServerControl
            Get
                ' The cast is needed because the inner List stores every item as Object.
                Return CType(List(index), CMiddleServerControl)
            End Get
            Set (ByVal Value As CMiddleServerControl)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CMiddleServerControl) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CMiddleServerControl) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CMiddleServerControl)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CMiddleServerControl)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CMiddleServerControl) As Boolean
            Return (List.Contains(value))
        End Function


        ''' <summary>
        ''' Builds a new list by appending each element's Copy in index order, so the copy keeps the
        ''' same order and shares no items with this list.
        ''' </summary>
        Public Function Copy() As CMiddleServerList
            Dim objCopy As New CMiddleServerList
            For Index As Integer = 0 To Me.Count - 1
                objCopy.Add(Me(Index).Copy())
            Next
            Return objCopy
        End Function

        ''' <summary>
        ''' Order-sensitive: both lists need the same count and equal items at each index, so [A, B]
        ''' against [B, A] gives False even with the same members, while two empty lists are equal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CMiddleServerList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            If Not objInfo.Count = Me.Count Then
                Return False
            End If

            For Index As Integer = 0 To Me.Count - 1
                ' Element comparison is delegated to CMiddleServerControl.Equals, called on the
                ' other list's item with this list's item as the argument.
                If Not objInfo(Index).Equals(Me(Index)) Then
                    Return False
                End If
            Next
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Screen description owned by CMiddleServerInf; every string starts empty and both child
    ''' objects start as fresh instances.
    ''' </summary>
    <Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV62.Device.UserAuth")> _
    Public Class CScreenInf

        Private myID As String = ""
        Private myMessage As String = ""
        Private myType As String = ""
        Private myLinkButtonList As New CLinkButtonList
        Private myAutheintication As New CMiddleServerAuthentication

        Public Property ID() As String
            Get
                Return myID
            End Get
            Set(ByVal Value As String)
                myID = Value
            End Set
        End Property

        Public Property Message() As String
            Get
                Return myMessage
            End Get
            Set(ByVal Value As String)
                myMessage = Value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        Public Property LinkButtonList() As CLinkButtonList
            Get
                Return myLinkButtonList
            End Get
            Set(ByVal Value As CLinkButtonList)
                myLinkButtonList = Value
            End Set
        End Property


        Public Property Autheintication() As CMiddleServerAuthentication
            Get
                Return myAutheintication
            End Get
            Set(ByVal Value As CMiddleServerAuthentication)
                myAutheintication = Value
            End Set
        End Property

        ''' <summary>
        ''' Same deep-copy pattern: the strings are copied as they are, and the link button list and
        ''' authentication object are rebuilt through their own Copy.
        ''' </summary>
        Public Function Copy() As CScreenInf
            Dim objCopy As New CScreenInf
            With objCopy
                .ID = Me.ID
                .Message = Me.Message
                .Type = Me.Type
                .LinkButtonList = Me.LinkButtonList.Copy()
                .Autheintication = Me.Autheintication.Copy()
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' Checks ID, Message and Type as case-sensitive strings first, then the link buttons and
        ''' the authentication, returning False at the first mismatch.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CScreenInf) As Boolean
            With objInfo

                If Not Me.ID.Equals(.ID) Then
                    Return False
                End If
                If Not Me.Message.Equals(.Message) Then
                    Return False
                End If
                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If
                If Not Me.LinkButtonList.Equals(.LinkButtonList) Then
                    Return False
                End If
                If Not Me.Autheintication.Equals(.Autheintication) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
