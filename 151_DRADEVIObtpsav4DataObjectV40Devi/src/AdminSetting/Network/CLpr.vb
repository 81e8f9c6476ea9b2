' Holds LPR port settings: an on/off flag as text, a port number as text, and a queue list. Copy
' clones the queue list through its own Copy and assigns the strings directly. Equals compares the
' three fields in order and returns False at the first difference.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
''' <summary>
''' XmlSerializer writes this class under the XML type name "Lpr".
''' </summary>
<System.Xml.Serialization.XmlType("Lpr")> _
Public Class CLpr

#Region "Constructor"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' コンストラクタ カプセル内部 メンバ変数 初期値設定　
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' <para>
    ''' </para>
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Public Sub New()
        ' 内部メンバ変数初期化
        myEnable = "False"
        ' The port starts as an empty string rather than Nothing, so Equals can call PortNo.Equals
        ' on a fresh object.
        myPortNo = ""
        ' The queue list is created up front because Copy and Equals call methods on it.
        myQueueList = New CLprQueueList
    End Sub
#End Region

#Region "Member"
    ''' <summary>
    ''' The flag is text ("False" by default). Unlike the other settings classes, this class has no
    ''' Boolean view of it.
    ''' </summary>
    Private myEnable As String
    Private myPortNo As String
    Private myQueueList As CLprQueueList
#End Region

#Region "Properties"

#Region "Enable"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Enable
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Property Enable() As String
        Get
            Return Me.myEnable
        End Get
        Set(ByVal Value As String)
            Me.myEnable = Value
        End Set
    End Property
#End Region

#Region "PortNo"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' PortNo
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Property PortNo() As String
        Get
            Return Me.myPortNo
        End Get
        Set(ByVal Value As String)
            ' The port is kept as text and stored without a range or format check.
            Me.myPortNo = Value
        End Set
    End Property
#End Region

#Region "QueueList"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' QueueList
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Property QueueList() As CLprQueueList
        Get
            Return Me.myQueueList
        End Get
        Set(ByVal Value As CLprQueueList)
            Me.myQueueList = Value
        End Set
    End Property
#End Region

#End Region

#Region "Functions"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' オブジェクトの内容を複製します。
    ''' </summary>
    ''' <returns>複製したクラス</returns>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' <para>
    ''' </para>
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Public Function Copy() As CLpr

        ' インスタンス生成
        Dim objClass As CLpr = New CLpr

        ' クラス内容をコピー
        With objClass

            .Enable = Enable
            .PortNo = PortNo
            ' The queue list is cloned through its own Copy. If it was set to Nothing, this line
            ' throws NullReferenceException.
            .QueueList = QueueList.Copy()
        End With

        Return objClass
    End Function


    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' オブジェクトの内容を比較します。
    ''' </summary>
    ''' <returns>True:等しい / False:等しくない</returns>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' <para>
    ''' </para>
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Public Function Equals(ByVal objInfo As CLpr) As Boolean

        ' The result starts as False so that each early Exit Function reports "not equal".
        Equals = False

        ' objInfo must not be Nothing, because the member accesses below would throw
        ' NullReferenceException.
        With objInfo

            If Me.Enable.Equals(.Enable) = False Then Exit Function
            ' The ports are compared as text, so "515" and "0515" count as different.
            If Me.PortNo.Equals(.PortNo) = False Then Exit Function
            ' Queue entries are compared by the list's own Equals.
            If Me.QueueList.Equals(.QueueList) = False Then Exit Function
        End With

        Return True
    End Function
#End Region

End Class
End Namespace
