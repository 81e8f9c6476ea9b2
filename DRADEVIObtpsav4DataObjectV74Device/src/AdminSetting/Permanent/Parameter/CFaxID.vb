Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' ID and Name both start as "", so a fresh object can be compared.
    ''' </summary>
    Public Class CFaxID
        Public Sub New()
            myID = ""
            myName = ""
        End Sub

        Public Function Copy() As CFaxID
            Dim copyValue As New CFaxID
            With copyValue
                .ID = Me.ID
                .Name = Me.Name
            End With
            Return copyValue
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, and neither string on this object may be Nothing. The
        ''' comparison is ordinal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CFaxID) As Boolean
            With objInfo
                If Not Me.ID.Equals(.ID) Then Return False
                If Not Me.Name.Equals(.Name) Then Return False
            End With

            Return True
        End Function

        Private myID As String

        ''' <summary>
        ''' ID
        ''' </summary>
        Public Property ID() As String
            Get
                Return myID
            End Get
            Set(ByVal value As String)
                myID = value
            End Set
        End Property

        Private myName As String
        ''' <summary>
        ''' 名称
        ''' </summary>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property
    End Class

End Namespace
