' Holds middle-server settings as a tree of objects: the top object keeps a language string, a
' typed list of server-control entries and one screen description, and the screen in turn keeps
' texts, a link-button list and an authentication object. Each class has a Copy that builds a new
' instance and fills it through the children's own Copy methods. Each class also has an Equals
' that walks the same fields in order and stops at the first mismatch. The list class wraps
' CollectionBase so that items go in and come out typed as CMiddleServerControl.
Imports System.Collections.Generic
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter

Namespace UserAuth
    ''' <summary>
    ''' ミドルサーバー情報クラス
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV613.Device.UserAuth")> _
    Public Class CMiddleServerInf

        ''' <summary>
        ''' The fields start as an empty string and new empty child objects, so Copy and Equals can
        ''' read every member of a fresh instance without any setup.
        ''' </summary>
        Private myLanguage As String = ""
        Private myMiddleServerList As New CMiddleServerList
        Private myScreenInf As New CScreenInf

        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal value As String)
                myLanguage = value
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
            Set(ByVal value As CScreenInf)
                myScreenInf = value
            End Set
        End Property

        ''' <summary>
        ''' Language is a string and is assigned directly. The list and the screen are replaced by
        ''' their own Copy results, so adding to or removing from the copy's list does not change
        ''' this instance's list.
        ''' </summary>
        Public Function Copy() As CMiddleServerInf
            ' コピーデータを作成する
            Dim objInfo As New CMiddleServerInf

            objInfo.Language = Me.Language
            objInfo.MiddleServerList = Me.MiddleServerList.Copy()
            objInfo.ScreenInf = Me.ScreenInf.Copy()

            Return objInfo
        End Function

        ''' <summary>
        ''' Stops at the first differing field. objInfo must not be Nothing, because the With block
        ''' reads its members directly. Me.Language must also be non-Nothing, because Equals is
        ''' called on it.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CMiddleServerInf) As Boolean
            With objInfo
                If Not Me.Language.Equals(.Language) Then Return False
                If Not Me.MiddleServerList.Equals(.MiddleServerList) Then Return False
                If Not Me.ScreenInf.Equals(.ScreenInf) Then Return False
            End With

            Return True
        End Function

    End Class

    ''' <summary>
    ''' ミドルサーバーコレクションクラス
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV613.Device.UserAuth")> _
    Public Class CMiddleServerList
        Inherits System.Collections.CollectionBase

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' 指定インデックスの情報を取得/設定する
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CMiddleServerControl

            Get
                ' The stored element is cast back to CMiddleServerControl. An index outside 0 to
                ' Count - 1 raises the list's out-of-range error.
                Return CType(Me.List.Item(index), CMiddleServerControl)
            End Get

            Set(ByVal value As CMiddleServerControl)
                Me.List.Item(index) = value
            End Set

        End Property

        ''' <summary>
        ''' 末尾にオブジェクトを追加
        ''' </summary>
        Public Function Add(ByVal value As CMiddleServerControl) As Integer
            ' Returns the zero-based position of the new element, which equals Count before the
            ' call.
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' オブジェクトのインデックス番号を返す
        ''' </summary>
        Public Function IndexOf(ByVal value As CMiddleServerControl) As Integer
            Return Me.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' 指定インデックスの位置にオブジェクトを挿入
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CMiddleServerControl)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' オブジェクトの削除
        ''' </summary>
        Public Sub Remove(ByVal value As CMiddleServerControl)
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' オブジェクトがコレクション内にあることを確認
        ''' </summary>
        Public Function Contains(ByVal value As CMiddleServerControl) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' Produces a new list with one entry per element, in the same order, and each entry is the
        ''' result of that element's own Copy.
        ''' </summary>
        Public Function Copy() As CMiddleServerList
            Dim objInfo As New CMiddleServerList

            ' 行数分のコピーを作成する
            Dim iCount As Integer = 0
            ' When Count is 0 the condition is false at once, so an empty list gives an empty
            ' copy.
            Do While iCount <= Me.Count - 1
                objInfo.Add(Me.Item(iCount).Copy)
                iCount += 1
            Loop

            Return objInfo
        End Function

        ''' <summary>
        ''' A Nothing argument or a different Count returns False before any element is looked at.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CMiddleServerList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            Dim iCount As Integer = 0
            Do While iCount <= Me.Count - 1
                ' Element i is matched only against element i, so the same elements in a different
                ' order compare unequal. The argument's element receives the Equals call, so its
                ' Equals decides.
                If Not objInfo.Item(iCount).Equals(Me.Item(iCount)) Then
                    Return False
                End If
                iCount += 1
            Loop
            Return True
        End Function

    End Class

    ''' <summary>
    ''' スクリーン情報クラス
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV613.Device.UserAuth")> _
    Public Class CScreenInf

        ''' <summary>
        ''' The empty-string defaults let Equals call ID.Equals, Message.Equals and Type.Equals on a
        ''' fresh instance.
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
            Set(ByVal value As String)
                myID = value
            End Set
        End Property

        Public Property Message() As String
            Get
                Return myMessage
            End Get
            Set(ByVal value As String)
                myMessage = value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        Public Property LinkButtonList() As CLinkButtonList
            Get
                Return myLinkButtonList
            End Get
            Set(ByVal value As CLinkButtonList)
                myLinkButtonList = value
            End Set
        End Property

        Public Property Autheintication() As CMiddleServerAuthentication
            Get
                Return myAutheintication
            End Get
            Set(ByVal value As CMiddleServerAuthentication)
                myAutheintication = value
            End Set
        End Property

        ''' <summary>
        ''' The three strings are copied by assignment. The link-button list and the authentication
        ''' object come from their own Copy methods.
        ''' </summary>
        Public Function Copy() As CScreenInf
            ' コピーデータを作成する
            Dim objInfo As New CScreenInf

            objInfo.ID = Me.ID
            objInfo.Message = Me.Message
            objInfo.Type = Me.Type
            objInfo.LinkButtonList = Me.LinkButtonList.Copy()
            objInfo.Autheintication = Me.Autheintication.Copy()

            Return objInfo
        End Function

        ''' <summary>
        ''' ID, Message and Type are compared with ordinal, case-sensitive string equality before
        ''' the child objects. objInfo and this instance's strings must be non-Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CScreenInf) As Boolean
            With objInfo
                If Not Me.ID.Equals(.ID) Then Return False
                If Not Me.Message.Equals(.Message) Then Return False
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.LinkButtonList.Equals(.LinkButtonList) Then Return False
                If Not Me.Autheintication.Equals(.Autheintication) Then Return False
            End With

            Return True
        End Function

    End Class
End Namespace
