' Holds the LPR settings as data for XmlSerializer, written under the type name Lpr: an enable
' flag stored as text, a port number stored as text that starts empty, and a queue list object.
' Copy duplicates the queue list through its own Copy, and Equals compares the three values in
' order, stopping at the first difference.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' LPR設定クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlTypeAttribute(TypeName:="Lpr")> _
    Public Class CLpr
        ''' <summary>
        ''' "False" here is the text Boolean.ToString produces, kept as a string so it serializes as
        ''' text.
        ''' </summary>
        Private myEnable As String = False.ToString
        ''' <summary>
        ''' Empty until set and never checked for range here, so "515" and " 515" count as different
        ''' values in Equals.
        ''' </summary>
        Private myPortNo As String = ""

        ''' <summary>
        ''' LPR設定
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        ''' <summary>
        ''' ポート番号
        ''' </summary>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property
        ''' <summary>
        ''' LPR Queue List
        ''' </summary>
        Public Property QueueList() As Parameter.CLprQueueList
            Get
                Return myQueueList
            End Get
            Set(ByVal value As Parameter.CLprQueueList)
                myQueueList = value
            End Set
        End Property
        ''' <summary>
        ''' Created with the instance so QueueList is not Nothing by default, which Copy and Equals
        ''' need because they call members on it without checking.
        ''' </summary>
        Dim myQueueList As New Parameter.CLprQueueList

        ''' <summary>
        ''' コピーを作成します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CLpr
            Dim ret As New CLpr()
            With ret
                .Enable = Me.Enable
                .PortNo = Me.PortNo
                .QueueList = Me.QueueList.Copy
            End With
            Return ret
        End Function

        ''' <summary>
        ''' 比較処理の実装。
        ''' </summary>
        ''' <param name="objInfo">比較対象の情報</param>
        ''' <returns>True：同値、False：非同値</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CLpr) As Boolean
            ' String.Equals is ordinal and case-sensitive; a Nothing objInfo throws
            ' NullReferenceException.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.PortNo.Equals(.PortNo) Then Return False
                If Not Me.QueueList.Equals(.QueueList) Then Return False
                Return True
            End With
        End Function
    End Class
End Namespace
