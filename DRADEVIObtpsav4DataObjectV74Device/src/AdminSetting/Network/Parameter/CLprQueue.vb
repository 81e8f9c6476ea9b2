Namespace AdminSetting.Network.Parameter
    ''' <summary>CLprQueue</summary>
    Public Class CLprQueue
        ''' <summary>XML_LPR Index</summary>
        Private myIndex As String
        ''' <summary>XML_LPR Enable</summary>
        Private myEnable As String
        ''' <summary>XML_LPR Name</summary>
        Private myName As String

        ''' <summary>XML_LPR Index</summary>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        ''' <summary>XML_LPR Enable</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>XML_LPR Name</summary>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        ''' <summary>Constructor</summary>
        Public Sub New()
            ' All three start non-Nothing, because Equals calls String.Equals on this instance's
            ' values.
            myIndex = ""
            ' The Boolean False is stored as the text "False".
            myEnable = False
            myName = ""
        End Sub


        ''' <summary>Copy the instance.</summary>
        Public Function Copy() As CLprQueue
            Dim objNew As CLprQueue
            objNew = New CLprQueue
            With objNew
                .Index = Index
                ' Strings are immutable, so assigning them shares nothing mutable.
                .Enable = Enable
                .Name = Name
            End With
            Return (objNew)
        End Function

        ''' <summary>Match the contents of and the instance.</summary>
        Public Overloads Function Equals(ByVal objInfo As CLprQueue) As Boolean
            Dim typData As CLprQueue
            typData = objInfo
            With typData
                ' objInfo must not be Nothing. The comparison is ordinal and case-sensitive, so
                ' "False" and "false" in Enable differ.
                If Index.Equals(.Index) = False Then
                    Return False
                End If
                If Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Name.Equals(.Name) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
