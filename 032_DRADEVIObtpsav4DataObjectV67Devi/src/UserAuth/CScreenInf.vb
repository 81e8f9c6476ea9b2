' Holds middle-server settings as XML-serializable objects. CMiddleServerInf groups a language
' string, a CMiddleServerList of CMiddleServerControl entries and a CScreenInf screen description.
' Each class has a Copy that builds a new object and fills each child by calling that child's own
' Copy rather than assigning its reference. Each class also has a typed Equals that compares field
' by field and returns False at the first difference. The XmlType attributes place all three types
' in the same XML namespace.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter

Namespace UserAuth
<XmlType(Namespace:="DataObjectV67.Device.UserAuth")> _
Public Class CMiddleServerInf
    ''' <summary>
    ''' Starts as "" rather than Nothing, so a freshly constructed instance can be compared at the
    ''' Language.Equals step without a null check.
    ''' </summary>
    Public Property Language As String = ""
    'MFP叩き設定（CMiddleServerControl)
    Public Property MiddleServerList As CMiddleServerList = New CMiddleServerList
    'ShowForm情報
    Public Property ScreenInf As CScreenInf = New CScreenInf

    '========================================================================
    '= 機能： オブジェクトのコピーを返す
    '========================================================================
    Public Function Copy() As CMiddleServerInf
        Dim inst As CMiddleServerInf = New CMiddleServerInf
        With inst
            .Language = Language
            ' The list's Copy creates a new list of item copies, so adding or removing entries on
            ' the copy leaves this list untouched.
            .MiddleServerList = MiddleServerList.Copy
            .ScreenInf = ScreenInf.Copy
        End With
        Return inst
    End Function

    '========================================================================
    '= 機能： オブジェクトの比較を行う
    '========================================================================
    Public Overloads Function Equals(ByVal objInfo As CMiddleServerInf) As Boolean
        ' The argument's members are read directly, so the argument must not be Nothing.
        ' String.Equals here is ordinal and case-sensitive: "ja" and "JA" differ.
        Dim iSrc As CMiddleServerInf = objInfo

        If Not Me.Language.Equals(iSrc.Language) Then Return False
        If Not Me.MiddleServerList.Equals(iSrc.MiddleServerList) Then Return False
        If Not Me.ScreenInf.Equals(iSrc.ScreenInf) Then Return False

        Return True
    End Function
End Class

<XmlType(Namespace:="DataObjectV67.Device.UserAuth")> _
Public Class CMiddleServerList
    Inherits CollectionBase

    '========================================================================
    '= 機能： コレクションにデータを設定する
    '========================================================================
    Default Public Property Item(ByVal index As Integer) As CMiddleServerControl
        Get
            ' An index outside 0 to Count-1 makes the underlying list throw
            ' ArgumentOutOfRangeException.
            Return CType(List(index), CMiddleServerControl)
        End Get
        Set(ByVal value As CMiddleServerControl)
            List(index) = value
        End Set
    End Property

    '========================================================================
    '= 機能： コレクションにデータを追加する
    '========================================================================
    Public Function Add(ByVal value As CMiddleServerControl) As Integer
        ' Returns the zero-based position of the new entry, which is always the old Count.
        Return (List.Add(value))
    End Function

    '========================================================================
    '= 機能： コレクション内にデータを検索する
    '========================================================================
    Public Function IndexOf(ByVal value As CMiddleServerControl) As Integer
        Return (List.IndexOf(value))
    End Function

    '========================================================================
    '= 機能： コレクションにデータを挿入する
    '========================================================================
    Public Sub Insert(ByVal index As Integer, ByVal value As CMiddleServerControl)
        List.Insert(index, value)
    End Sub

    '========================================================================
    '= 機能： コレクションからデータを削除する
    '========================================================================
    Public Sub Remove(ByVal value As CMiddleServerControl)
        List.Remove(value)
    End Sub

    '========================================================================
    '= 機能： データがコレクションに存在するか
    '========================================================================
    Public Function Contains(ByVal value As CMiddleServerControl) As Boolean
        Return (List.Contains(value))
    End Function

    '========================================================================
    '= 機能： コレクションオブジェクトのコピーを返す
    '========================================================================
    Public Function Copy() As CMiddleServerList
        Dim instArray As New CMiddleServerList

        ' With Count 0 the loop body never runs and an empty list is returned.
        For i As Integer = 0 To Count - 1 Step 1
            instArray.Add(Item(i).Copy)
        Next

        Return instArray
    End Function

    '========================================================================
    '= 機能： オブジェクトの比較を行う
    '========================================================================
    Public Overloads Function Equals(ByVal objInfo As CMiddleServerList) As Boolean
        ' A Nothing argument is treated as unequal rather than throwing.
        If objInfo Is Nothing Then Return False

        ' Different lengths fail at once, before any element comparison.
        If objInfo.Count <> Me.Count Then Return False

        For i As Integer = 0 To Me.Count - 1 Step 1
            ' Comparison is by position, so the lists [A, B] and [B, A] are unequal even when they
            ' hold the same items.
            If Not objInfo(i).Equals(Me.Item(i)) Then Return False
        Next

        Return True
    End Function

End Class

'FitNesse問題 IfLogコマンド用
<XmlType(Namespace:="DataObjectV67.Device.UserAuth")> _
Public Class CScreenInf
    ''' <summary>
    ''' ID, Message and Type start as "" so that the Equals checks below can call .Equals on them
    ''' for a new instance.
    ''' </summary>
    Public Property ID As String = ""
    Public Property Message As String = ""
    Public Property Type As String = ""
    Public Property LinkButtonList As CLinkButtonList = New CLinkButtonList
    Public Property Autheintication As CMiddleServerAuthentication = New CMiddleServerAuthentication

    '========================================================================
    '= 機能： オブジェクトのコピーを返す
    '========================================================================
    Public Function Copy() As CScreenInf
        Dim inst As CScreenInf = New CScreenInf
        With inst
            .ID = Me.ID
            .Message = Me.Message
            .Type = Me.Type
            ' The link-button list and the authentication object are copied through their own Copy
            ' methods rather than shared with the source.
            .LinkButtonList = Me.LinkButtonList.Copy
            .Autheintication = Me.Autheintication.Copy
        End With
        Return inst
    End Function

    '========================================================================
    '= 機能： オブジェクトの比較を行う
    '========================================================================
    Public Overloads Function Equals(ByVal objInfo As CScreenInf) As Boolean
        Dim iSrc As CScreenInf = objInfo

        ' Fields are compared in declaration order, and the first ordinal string mismatch returns
        ' False.
        If Not Me.ID.Equals(iSrc.ID) Then Return False
        If Not Me.Message.Equals(iSrc.Message) Then Return False
        If Not Me.Type.Equals(iSrc.Type) Then Return False
        If Not Me.LinkButtonList.Equals(iSrc.LinkButtonList) Then Return False
        If Not Me.Autheintication.Equals(iSrc.Autheintication) Then Return False

        Return True
    End Function
End Class
End Namespace
