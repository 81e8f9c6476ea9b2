' Holds the LPR print-service settings, serialized as Lpr: an on/off flag kept as text, a port
' number kept as text, and a queue list object. Copy fills a new instance from these three
' members, taking the queue list's own Copy. Equals compares them in the same order and stops at
' the first mismatch.
Namespace AdminSetting.Network
    ''' <summary>
    ''' CLpr
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="Lpr")> _
    Public Class CLpr

        ''' <summary>Enable</summary>
        ''' <remarks>True(ON):On,False:Off</remarks>
        Private myEnable As String = "False"

        ''' <summary>PortNo</summary>
        ''' <remarks>9(0)</remarks>
        Private myPortNo As String = ""

        ''' <summary>QueueList</summary>
        ''' <remarks>CLprQueueList</remarks>
        Private myQueueList As New Parameter.CLprQueueList

        ''' <summary>Enable</summary>
        ''' <value>True(ON):On,False:Off</value>
        ''' <returns>True(ON):On,False:Off</returns>
        Public Property Enable() As String
            Get
                ' Starts as "False". Unlike the other settings classes here, there is no Boolean
                ' IsEnable view, so callers read and write the text directly.
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        ''' <summary>PortNo</summary>
        ''' <value>9(0)</value>
        ''' <returns>9(0)</returns>
        Public Property PortNo() As String
            Get
                ' Starts empty and is stored as text, so no numeric range is applied. Equals
                ' compares it as a string, so "515" and "0515" differ.
                Return Me.myPortNo
            End Get
            Set(ByVal value As String)
                Me.myPortNo = value
            End Set
        End Property

        ''' <summary>QueueList</summary>
        ''' <value>CLprQueueList</value>
        ''' <returns>CLprQueueList</returns>
        Public Property QueueList() As Parameter.CLprQueueList
            Get
                Return Me.myQueueList
            End Get
            Set(ByVal value As Parameter.CLprQueueList)
                Me.myQueueList = value
            End Set
        End Property

        ''' <summary>
        ''' CLpr
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        '''コピーを作成する
        ''' </summary>
        ''' <returns>コピーされた自身</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CLpr
            Dim objNew As New CLpr

            objNew.Enable = Me.Enable
            objNew.PortNo = Me.PortNo
            ' The queue list receives its own Copy, while the two strings are shared because they
            ' are immutable.
            objNew.QueueList = Me.QueueList.Copy

            Return objNew
        End Function

        ''' <summary>
        '''比較
        ''' </summary>
        ''' <param name="objInfo">対象オブジェクト</param>
        ''' <returns>True:等しい False:異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CLpr) As Boolean

            ' objInfo must not be Nothing. This overloads rather than overrides Object.Equals, so
            ' a call through an Object reference uses reference equality.
            With objInfo
                '' メンバ変数ごとに比較する
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.PortNo.Equals(.PortNo) Then Return False
                If Not Me.QueueList.Equals(.QueueList) Then Return False
            End With

            '' すべての判定をパスした場合、等しいと判定する
            Return True

        End Function

    End Class

End Namespace
