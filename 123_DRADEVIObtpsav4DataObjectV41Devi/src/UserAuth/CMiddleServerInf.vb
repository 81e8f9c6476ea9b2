' Keeps a language string, an ordered list of server control entries and one screen description.
' Each of these types can be serialized to XML in the DataObjectV41.Device.UserAuth namespace.
' Copy works from the top down: each level copies its strings directly and calls Copy on the
' objects it contains. Equals follows the same path and compares member by member. It returns
' False at the first difference, and in the list the elements are compared by position.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter

Namespace UserAuth

	''' <summary>
	''' MiddleServerの通信仕様を保持
	''' </summary>
	''' <remarks></remarks>
	<XmlTypeAttribute(Namespace:="DataObjectV41.Device.UserAuth")> _
	Public Class CMiddleServerInf

		''' <summary>
		''' Empty by default. Equals calls Language.Equals, so storing Nothing here makes Equals
		''' throw.
		''' </summary>
		Private myLanguage As String = ""

		''' <summary>
		''' MiddleServerの通信仕様を保持
		''' </summary>
		''' <remarks></remarks>
		Private myMiddleServerList As New CMiddleServerList
        Private myScreenInf As New CScreenInf

        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal Value As String)
                myLanguage = Value
            End Set
        End Property


		Public Property MiddleServerList() As CMiddleServerList
			Get
				Return myMiddleServerList
			End Get
			Set(ByVal value As CMiddleServerList)
				myMiddleServerList = value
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
		''' Clone
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
        Public Function Copy() As CMiddleServerInf
            ' Strings are assigned directly. The list and the screen are rebuilt through their own
            ' Copy methods.
            Dim newInfo As New CMiddleServerInf
            With newInfo
                .Language = Language
                .MiddleServerList = MiddleServerList.Copy
                .ScreenInf = ScreenInf.Copy
            End With
            Return newInfo
        End Function

		''' <summary>
		''' Equals
		''' </summary>
		''' <param name="objInfo"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CMiddleServerInf) As Boolean

			' target and objInfo are the same reference, so a Nothing argument throws
			' NullReferenceException at the first comparison.
			Dim target As CMiddleServerInf
            target = objInfo
            With objInfo
                ' String.Equals is an ordinal, case-sensitive comparison, so "ja" and "JA" differ.
                If Not Language.Equals(target.Language) Then Return False

                If Not MiddleServerList.Equals(target.MiddleServerList) Then Return False

                If Not ScreenInf.Equals(target.ScreenInf) Then Return False
            End With

            Return True
        End Function
    End Class


    ''' <summary>
    ''' A typed collection over CollectionBase. Its members cast to and from CMiddleServerControl,
    ''' and it keeps the order in which entries were added.
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV41.Device.UserAuth")> _
	Public Class CMiddleServerList
		Inherits CollectionBase

		''' <summary>
		''' Constractor
		''' </summary>
		''' <remarks></remarks>
		Sub New()
		End Sub

		''' <summary>
		''' Default Property
		''' </summary>
		''' <param name="index"></param>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CMiddleServerControl
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return CType(List.Item(index), CMiddleServerControl)
            End Get
            Set(ByVal value As CMiddleServerControl)
                List.Item(index) = value
            End Set
        End Property

		''' <summary>
		''' Add
		''' </summary>
		''' <param name="value"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Add(ByVal value As CMiddleServerControl) As Integer
            ' Returns the position of the new entry, which equals Count before the call.
            Return List.Add(value)
        End Function

		''' <summary>
		''' IndexOf
		''' </summary>
		''' <param name="value"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function IndexOf(ByVal value As CMiddleServerControl) As Integer
            Return List.IndexOf(value)
        End Function

		''' <summary>
		''' Insert
		''' </summary>
		''' <param name="index"></param>
		''' <param name="value"></param>
		''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CMiddleServerControl)
            List.Insert(index, value)
        End Sub

		''' <summary>
		''' Remove
		''' </summary>
		''' <param name="value"></param>
		''' <remarks></remarks>
        Public Sub Remove(ByVal value As CMiddleServerControl)
            ' CollectionBase throws ArgumentException when the value is not in the list.
            List.Remove(value)
        End Sub

		''' <summary>
		''' Contains
		''' </summary>
		''' <param name="value"></param>
		''' <returns></returns>
		''' <remarks></remarks>
        Public Function Contains(ByVal value As CMiddleServerControl) As Boolean
            Return List.Contains(value)
        End Function

		''' <summary>
		''' Copy
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
        Public Function Copy() As CMiddleServerList
            Dim newInst As New CMiddleServerList
            ' Copies the elements in index order, so the new list has the same order and count.
            For i As Integer = 0 To Me.Count - 1
                newInst.Add(Me(i).Copy)
            Next
            Return newInst
        End Function

		''' <summary>
		''' Equals
		''' </summary>
		''' <param name="objInfo"></param>
		''' <returns></returns>
		''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CMiddleServerList) As Boolean

            ' Lists are equal only when they have the same count and equal elements at each index.
            ' The same entries in another order compare as different.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To Me.Count - 1
                ' Calls Equals on the argument's element with this list's element, not the
                ' reverse.
                If Not objInfo(i).Equals(Me(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function
    End Class

    <XmlTypeAttribute(Namespace:="DataObjectV41.Device.UserAuth")> _
    Public Class CScreenInf
        ''' <summary>
        ''' The strings start empty and the nested objects start new, so Copy and Equals can use
        ''' them until a setter stores Nothing.
        ''' </summary>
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

        Public Function Copy() As CScreenInf
            ' ID, Message and Type are assigned directly. The button list and the authentication
            ' part are built through their own Copy methods.
            Dim newInst As New CScreenInf
            With newInst
                .ID = ID
                .Message = Message
                .Type = Type
                .LinkButtonList = LinkButtonList.Copy
                .Autheintication = Autheintication.Copy
            End With
            Return newInst
        End Function

        Public Overloads Function Equals(ByVal objInfo As CScreenInf) As Boolean

            Dim target As CScreenInf
            target = objInfo
            With objInfo
                ' Compares the fields in order with case-sensitive String.Equals and stops at the
                ' first mismatch. A Nothing argument throws NullReferenceException here.
                If Not ID.Equals(target.ID) Then Return False
                If Not Message.Equals(target.Message) Then Return False
                If Not Type.Equals(target.Type) Then Return False
                If Not LinkButtonList.Equals(target.LinkButtonList) Then Return False
                If Not Autheintication.Equals(target.Autheintication) Then Return False
            End With

            Return True
        End Function
    End Class


End Namespace
