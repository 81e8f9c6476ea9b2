' Holds two strings, Over4Digit and UnregisteredBox, both starting empty. Copy returns a new
' instance with the same values, and the typed Equals compares them field by field.
Namespace AdminSetting.Permanent.Parameter
    Public Class CBoxError
        Private myOver4Digit As String = ""
        Private myUnregisteredBox As String = ""
        Public Property Over4Digit() As String
            Get
                Return myOver4Digit
            End Get
            Set(ByVal value As String)
                myOver4Digit = value
            End Set
        End Property
        Public Property UnregisteredBox() As String
            Get
                Return myUnregisteredBox
            End Get
            Set(ByVal value As String)
                myUnregisteredBox = value
            End Set
        End Property
        Public Function Copy() As CBoxError
            Dim objBoxError As New CBoxError
            With objBoxError
                .Over4Digit = Over4Digit
                .UnregisteredBox = UnregisteredBox
            End With
            Return objBoxError
        End Function
        ''' <summary>
        ''' Uses ordinal String.Equals and returns False at the first differing field. Since it only
        ''' overloads Equals, code that holds these objects as Object still gets reference equality.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CBoxError) As Boolean
            With objInfo
                If Me.Over4Digit.Equals(.Over4Digit) = False Then
                    Return False
                End If
                If Me.UnregisteredBox.Equals(.UnregisteredBox) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
