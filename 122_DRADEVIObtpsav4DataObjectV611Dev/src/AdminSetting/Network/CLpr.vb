' Holds the LPR settings that XmlSerializer writes under the type name Lpr: an enable flag stored
' as text, a port number stored as text, and a queue list object. The constructor sets the flag to
' False, leaves the port empty and creates a new queue list. Copy and Equals handle those three
' members in the same order.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    ''' <summary>
    ''' Network情報・LPR設定
    ''' </summary>
    ''' <remarks>
    ''' NetworkConfigデータに依存する処理はここに記述する
    ''' </remarks>
    ''' <history>
    ''' [public]	2012/11/12	新規作成
    ''' </history>
    <XmlType("Lpr")> _
    Public Class CLpr

        ''' <summary>初期値設定</summary>
        ''' <remarks>ヌルだった場合の初期値等変換が必要な場合に記載</remarks>
        Public Sub New()
            myEnable = False.ToString
            ' No default port is filled in, and the port is kept as text that is not checked as a
            ' number here.
            myPortNo = ""
            myQueueList = New Parameter.CLprQueueList
        End Sub

        ''' <summary>LPR 有効化</summary>
        ''' <remarks></remarks>
        Private myEnable As String
        ''' <summary>ポート番号</summary>
        ''' <remarks></remarks>
        Private myPortNo As String
        ''' <summary>キューリスト</summary>
        ''' <remarks></remarks>
        Private myQueueList As Parameter.CLprQueueList

#Region " ####PROPERTY#### "
        ''' <summary>LPR 有効化</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Set(ByVal value As String)
                myEnable = value
            End Set
            Get
                Return myEnable
            End Get
        End Property
        ''' <summary>ポート番号</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PortNo() As String
            Set(ByVal value As String)
                myPortNo = value
            End Set
            Get
                Return myPortNo
            End Get
        End Property
        ''' <summary>キューリスト</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property QueueList() As Parameter.CLprQueueList
            Set(ByVal value As Parameter.CLprQueueList)
                ' Stores the given list itself. Copy and Equals call into it, so it must not be
                ' Nothing.
                myQueueList = value
            End Set
            Get
                Return myQueueList
            End Get
        End Property
#End Region

#Region " ####METHOD#### "
        ''' <summary>
        ''' コピーメソッド
        ''' Deep Copy に使用する
        ''' </summary>
        ''' <returns>コピーした値タイプオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CLpr
            ' The constructor's fresh queue list is replaced by a copy of this one, so the source
            ' and the result do not share it; the strings are assigned directly.
            Dim objInfo As New CLpr()
            With objInfo
                .Enable = Me.Enable
                .PortNo = Me.PortNo
                .QueueList = Me.QueueList.Copy()
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' 同一性の確認
        ''' 値タイプの場合はこのメソッドを実装し、内容物で比較を行う
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True:内容物が等しい／False:内容物が異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CLpr) As Boolean
            ' Stops at the first difference. Text compares by ordinal value, and a Nothing
            ' argument or member throws NullReferenceException.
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
