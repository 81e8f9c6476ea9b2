' Holds the LPR print settings: an Enable flag kept as text, a port number kept as text, and a
' nested queue list. Copy and Equals cover all three members. There is no Boolean wrapper for
' Enable, so callers read and write its text directly.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

  <XmlType("Lpr")> _
  Public Class CLpr

#Region "class variable"
    ''' <summary>
    ''' Defaults to "False", the same text form CStr gives a Boolean elsewhere in these settings.
    ''' </summary>
    Private myEnable As String = "False"
    ''' <summary>
    ''' Empty by default and never checked to be numeric. Equals compares it as text, so "80" and
    ''' "080" count as different.
    ''' </summary>
    Private myPortNo As String = ""
    Private myQueueList As Parameter.CLprQueueList = New Parameter.CLprQueueList()
#End Region


#Region "プロパティ"
    ''' <summary>
    ''' ・プロパティ：LPR 設定
    ''' ・説明　：
    ''' ・備考　：
    ''' </summary>
    Public Property Enable() As String
        Get
            Return Me.myEnable
        End Get
        Set(ByVal Value As String)
            Me.myEnable = Value
        End Set
    End Property
    ''' <summary>
    ''' ・プロパティ：ポート番号（ポートNo）
    ''' ・説明　：
    ''' ・備考　：
    ''' </summary>
    Public Property PortNo() As String
        Get
            Return Me.myPortNo
        End Get
        Set(ByVal Value As String)
            Me.myPortNo = Value
        End Set
    End Property

    ''' <summary>
    ''' ・プロパティ：キュー一覧設定
    ''' ・説明　：
    ''' ・備考　：
    ''' </summary>
    Public Property QueueList() As Parameter.CLprQueueList
        Get
            Return Me.myQueueList
        End Get
        Set(ByVal Value As Parameter.CLprQueueList)
            Me.myQueueList = Value
        End Set
    End Property

#End Region
#Region "コンストラクタ"
#End Region
#Region "public メソッド"
    ''' <summary>
    ''' ・機能：オブジェクトの態をコピーし、新たなインスタンスを返す.
    ''' ・返値：コピーされた新たなインスタンス
    ''' ・機能説明：
    ''' ・備　考：
    ''' </summary>
    Public Function Copy() As CLpr
        ' The two strings are shared as they are, since they are immutable; the queue list goes
        ' through its own Copy.
        Dim objInfo As New CLpr()
        With objInfo
            .Enable = Me.Enable
            .PortNo = Me.PortNo
            .QueueList = Me.QueueList.Copy()
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' ・機能：全てのプロパティが一致した場合にTrue
    ''' ・返値：一致:True, 不一致:False
    ''' ・機能説明：
    ''' ・備　考：
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CLpr) As Boolean
        ' Checks Enable, then PortNo, then QueueList, and the first mismatch returns False.
        ' Nothing for objInfo raises NullReferenceException.
        With objInfo
            If Not Me.Enable.Equals(.Enable) Then Return False
            If Not Me.PortNo.Equals(.PortNo) Then Return False
            If Not Me.QueueList.Equals(.QueueList) Then Return False
        End With
        Return True

    End Function

#End Region
End Class
End Namespace
