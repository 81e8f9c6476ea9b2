Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Holds the temporary overwrite options.
    ''' </summary>
    Public Class CHddTemporaryOverwrite
        Private myEnable As String
        Private myMode As String

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property Mode() As String
            Get
                Return myMode
            End Get
            Set(ByVal Value As String)
                myMode = Value
            End Set
        End Property

        Public Sub New()
            ' Enable defaults to the text "False", not "Off" as in the other classes here. Any
            ' code that tests this value must compare against this text.
            Me.myEnable = "False"
            Me.myMode = "Mode1"
        End Sub

        Public Function Copy() As CHddTemporaryOverwrite
            Dim objAns As New CHddTemporaryOverwrite
            With objAns
                .Enable = Me.Enable
                .Mode = Me.Mode
            End With
            Return objAns
        End Function

        ''' <summary>
        ''' Compares both strings ordinally, so both must be non-Nothing on this object.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CHddTemporaryOverwrite) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.Mode.Equals(.Mode) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
