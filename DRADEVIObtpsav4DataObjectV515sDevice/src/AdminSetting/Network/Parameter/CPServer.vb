' Holds one PServer configuration entry as a set of string settings, together with a nested
' CPServerQueueList that is serialized as part of it. Copy duplicates the entry and builds a fresh
' copy of the queue list, so the two objects share no mutable state. Equals checks every value in
' turn and hands the queue list to CPServerQueueList.Equals. IsPasswordEnable presents the string
' flag as a Boolean and is left out of XML.
Namespace AdminSetting.Network.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> Public Class CPServer

#Region "Const/Prop"
        ''' <summary>
        ''' モード
        ''' </summary>
        ''' <remarks></remarks>
        Public Const Mode_Nds As String = "Nds"
        ''' <summary>
        ''' Mode_Nds and Mode_Both are the Mode values named here. Mode is not checked against them,
        ''' and a new object's Mode is empty.
        ''' </summary>
        Public Const Mode_Both As String = "Both"

#End Region


#Region "Member"
        ''' <summary>
        ''' The string fields start as "" and the queue list as an empty list, so Copy and Equals
        ''' can call methods on them in a new object without a Nothing check.
        ''' </summary>
        Private myIndex As String = ""
        Private myMode As String = ""
        Private myName As String = ""
        Private myPassword As String = ""
        Private myFileServer As String = ""
        Private myTree As String = ""
        Private myContext As String = ""
        Private myQueueScanRate As String = ""
        Private myQueueList As New CPServerQueueList
        ''' <summary>
        ''' Assigning the Boolean False to this String field stores the text "False", which keeps
        ''' IsPasswordEnable readable on a new object.
        ''' </summary>
        Private myPasswordEnable As String = False
#End Region

#Region "Public Method"

        Public Function Copy() As CPServer

            Dim objInfo As New CPServer()
            With objInfo
                .Index = Me.Index
                .Mode = Me.Mode
                .Name = Me.Name
                .Password = Me.Password
                .FileServer = Me.FileServer
                .Tree = Me.Tree
                .Context = Me.Context
                .QueueScanRate = Me.QueueScanRate
                ' The queue list is copied through CPServerQueueList.Copy rather than shared, so
                ' adding or removing queues on the copy does not change this object. QueueList
                ' must not be Nothing at this point.
                .QueueList = Me.QueueList.Copy()
                .PasswordEnable = Me.PasswordEnable
            End With

            Return objInfo
        End Function


        Public Overloads Function Equals(ByVal objInfo As CPServer) As Boolean

            ' objInfo must not be Nothing, and this object's string properties must be
            ' non-Nothing, or NullReferenceException is raised. String checks are ordinal and
            ' case-sensitive, and the first difference returns False.
            With objInfo
                If Not Me.Index.Equals(.Index) Then
                    Return False
                End If
                If Not Me.Mode.Equals(.Mode) Then
                    Return False
                End If
                If Not Me.Name.Equals(.Name) Then
                    Return False
                End If
                If Not Me.Password.Equals(.Password) Then
                    Return False
                End If
                If Not Me.FileServer.Equals(.FileServer) Then
                    Return False
                End If
                If Not Me.Tree.Equals(.Tree) Then
                    Return False
                End If
                If Not Me.Context.Equals(.Context) Then
                    Return False
                End If
                If Not Me.QueueScanRate.Equals(.QueueScanRate) Then
                    Return False
                End If

                ' CPServerQueueList.Equals returns False for a Nothing list and otherwise compares
                ' queues position by position, so the same queues in another order make the
                ' servers unequal.
                If Not Me.QueueList.Equals(.QueueList) Then
                    Return False
                End If
                If Not Me.PasswordEnable.Equals(.PasswordEnable) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

#Region "Property"
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        Public Property Mode() As String
            Get
                Return myMode
            End Get
            Set(ByVal value As String)
                myMode = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property

        Public Property FileServer() As String
            Get
                Return myFileServer
            End Get
            Set(ByVal value As String)
                myFileServer = value
            End Set
        End Property

        Public Property Tree() As String
            Get
                Return myTree
            End Get
            Set(ByVal value As String)
                myTree = value
            End Set
        End Property

        Public Property Context() As String
            Get
                Return myContext
            End Get
            Set(ByVal value As String)
                myContext = value
            End Set
        End Property

        Public Property QueueScanRate() As String
            Get
                Return myQueueScanRate
            End Get
            Set(ByVal value As String)
                myQueueScanRate = value
            End Set
        End Property

        Public Property QueueList() As CPServerQueueList
            Get
                Return myQueueList
            End Get
            Set(ByVal value As CPServerQueueList)
                myQueueList = value
            End Set
        End Property


        Public Property PasswordEnable() As String
            Get
                Return myPasswordEnable
            End Get
            Set(ByVal value As String)
                myPasswordEnable = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPasswordEnable() As Boolean
            Get
                ' The string is converted to Boolean implicitly. "True" or "False" in any letter
                ' case and numeric text work, while other text such as "" raises
                ' InvalidCastException.
                Return Me.PasswordEnable
            End Get
            Set(ByVal value As Boolean)
                ' Stores "True" or "False" through PasswordEnable, the string form that is
                ' serialized.
                Me.PasswordEnable = value
            End Set
        End Property
#End Region
    End Class


End Namespace
