Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' LPR -  Class
    ''' </summary>
    <XmlType(TypeName:="Lpr")> _
    Public Class CLpr
        ''' <summary>
        '''  Enable LPR Function(True/False).
        ''' </summary>
        Private myEnable As String
        ''' <summary>
        '''  Enable LPR Function(True/False).
        ''' </summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Port number
        ''' </summary>
        Private myPortNo As String
        ''' <summary>
        ''' Port number
        ''' </summary>
        Public Property PortNo() As String
            Get
                Return Me.myPortNo
            End Get
            Set(ByVal value As String)
                Me.myPortNo = value
            End Set
        End Property

        ''' <summary>
        ''' Queue List -  Collection property.
        ''' </summary>
        Private myQueueList As Parameter.CLprQueueList
        ''' <summary>
        ''' Queue List -  Collection property.
        ''' </summary>
        Public Property QueueList() As Parameter.CLprQueueList
            Get
                Return Me.myQueueList
            End Get
            Set(ByVal value As Parameter.CLprQueueList)
                Me.myQueueList = value
            End Set
        End Property

        ''' <summary>
        ''' PortNo starts as empty text, not a number. Anything that parses it must accept the empty
        ''' string.
        ''' </summary>
        Public Sub New()
            Me.myEnable = Boolean.FalseString
            Me.myPortNo = String.Empty
            Me.myQueueList = New Parameter.CLprQueueList
        End Sub

        ''' <summary>
        ''' Copy properties from one class to another
        ''' </summary>
        ''' <returns>CLpr object</returns>
        Public Function Copy() As CLpr
            'Create an instance of the class.
            Dim objInfo As New CLpr
            ' Strings are assigned directly. QueueList goes through its own Copy, so the clone
            ' does not share it.
            With objInfo
                .Enable = Me.Enable
                .PortNo = Me.PortNo
                .QueueList = Me.QueueList.Copy
            End With
            'Return result
            Return objInfo
        End Function

        ''' <summary>
        ''' Compare properties of one class to another
        ''' </summary>
        ''' <returns>Boolean, True - all properties of 2 class are equal, False - several properties differ</returns>
        Public Function Equals(ByVal objInfo As CLpr) As Boolean
            ' PortNo is compared as text, so "515" and "0515" differ. This class has no Boolean
            ' view, so Enable must be compared and written as "True" or "False" text. A Nothing
            ' argument throws NullReferenceException.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.PortNo.Equals(.PortNo) Then Return False
                If Not Me.QueueList.Equals(.QueueList) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
