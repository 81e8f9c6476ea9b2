'******************************************************************************
'*   DataObject for Lpr
'*
'*******************************************************************************
Option Explicit On 
Option Strict On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' Lpr オブジェクト
    ''' </summary>
	<XmlType(TypeName:="Lpr")> _
	Public Class CLpr


        '-------------
        ' Member Feild
        Private myEnable As String = "False"
        ''' <summary>
        ''' The port is stored as text and starts empty. No range or numeric check is applied here
        ''' or in Equals.
        ''' </summary>
        Private myPortNo As String = ""
        ''' <summary>
        ''' Created up front because Copy and Equals call QueueList methods directly. Assigning
        ''' Nothing through the property makes both of them throw.
        ''' </summary>
        Private myQueueList As CLprQueueList = New CLprQueueList()


        '-----------
        ' Property
        ''' <summary>
        ''' LPR印刷
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' ポート番号
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property


        ''' <summary>
        ''' キュー情報一覧
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property QueueList() As CLprQueueList
            Get
                Return myQueueList
            End Get
            Set(ByVal Value As CLprQueueList)
                myQueueList = Value
            End Set
        End Property


        '--------------------
        ' Constructor
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub


        '------------------
        ' Public Method
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CLpr
            Dim obj As New CLpr

            With obj
                .Enable = Me.Enable
                .PortNo = Me.PortNo
                ' Takes the queue list's own Copy, so the new CLpr does not hold the same list
                ' reference as the source.
                .QueueList = Me.QueueList.Copy()
            End With

            Return (obj)
        End Function


        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CLpr) As Boolean

            With objInfo
                ' Returns False at the first differing field. The string comparisons are ordinal
                ' and case-sensitive, and a Nothing objInfo throws NullReferenceException.
                If Not Me.Enable.Equals(.Enable) Then
                    Return (False)
                ElseIf Not Me.PortNo.Equals(.PortNo) Then
                    Return (False)
                ElseIf Not Me.QueueList.Equals(.QueueList) Then
                    Return (False)
                End If
            End With

            Return (True)
        End Function


        '-------------------
        ' Private Method

    End Class

End Namespace
