' Holds LPR settings as an XML-serializable object named Lpr: an enable flag as "True"/"False"
' text, a port number as text, and a queue list. The constructor gives all three members non-null
' values, which Copy and Equals depend on because they call into each member directly. Copy clones
' the queue list through its own Copy, and Equals compares the members in the same order.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' LprDataObects
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="Lpr")> _
    Public Class CLpr

        ''' -----------------------------------------------------------------------------
        ''' Project	 : DataObject
        ''' Class	 : Lpr
        ''' 
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' ContensDataObects
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------

#Region "CONST"

#End Region

#Region "constructor"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' constructor
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Sub New()
            MyBase.New()

            ' The flag starts as "False". The port number starts as empty text rather than Nothing
            ' and is kept as text with no numeric check.
            myEnable = "False"
            myPortNo = ""
            myQueueList = New Parameter.CLprQueueList()
        End Sub


#End Region

#Region "method"

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Function Copy() As CLpr
            ' Strings are assigned directly since they are immutable, and the queue list goes
            ' through its own Copy so the clone does not share it.
            Dim objInfo As New CLpr
            With objInfo
                .Enable = Me.Enable
                .PortNo = Me.PortNo
                .QueueList = Me.QueueList.Copy()
            End With

            Return objInfo
        End Function


        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CLpr) As Boolean
            ' Returns False at the first member that differs. objInfo and each member here must be
            ' non-null. The texts compare exactly, so port texts "515" and " 515" differ.
            With objInfo
                If Not (Me.Enable.Equals(.Enable)) Then
                    Return False
                End If
                If Not (Me.PortNo.Equals(.PortNo)) Then
                    Return False
                End If
                If Not (Me.QueueList.Equals(.QueueList)) Then
                    Return False
                End If
            End With
            ' Reached only when all three members matched.
            Return True

        End Function
#End Region

#Region "Property"

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private myEnable As String
        ''' <summary>
        ''' Enable has no Boolean view in this class, so callers read and write the raw text
        ''' directly.
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' PortNo
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private myPortNo As String
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' QueueList
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private myQueueList As Parameter.CLprQueueList
        ''' <summary>
        ''' Stored by reference; assigning Nothing makes Copy and Equals throw.
        ''' </summary>
        Public Property QueueList() As Parameter.CLprQueueList
            Get
                Return myQueueList
            End Get
            Set(ByVal value As Parameter.CLprQueueList)
                myQueueList = value
            End Set
        End Property

#End Region

    End Class

End Namespace
