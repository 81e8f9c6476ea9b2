Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Holds the hard disk overwrite options. The fields have no initializers, so New sets the
    ''' defaults that Copy and Equals depend on being non-Nothing.
    ''' </summary>
    Public Class CHddOverwrite
        Private myHddOverwrite As String
        Private myOverwriteMode As String
        Private myOverwriteMethod As String

        Public Property HddOverwrite() As String
            Get
                Return myHddOverwrite
            End Get
            Set(ByVal Value As String)
                myHddOverwrite = Value
            End Set
        End Property

        Public Property OverwriteMode() As String
            Get
                Return Me.myOverwriteMode
            End Get
            Set(ByVal Value As String)
                Me.myOverwriteMode = Value
            End Set
        End Property

        Public Property OverwriteMethod() As String
            Get
                Return Me.myOverwriteMethod
            End Get
            Set(ByVal Value As String)
                Me.myOverwriteMethod = Value
            End Set
        End Property

        ''' <summary>
        ''' A fresh object is "Off", "Mode1", "OverwritePriority", so two fresh objects compare as
        ''' equal.
        ''' </summary>
        Public Sub New()
            myHddOverwrite = "Off"
            myOverwriteMode = "Mode1"
            myOverwriteMethod = "OverwritePriority"
        End Sub

        Public Function Copy() As CHddOverwrite
            Dim objAns As New CHddOverwrite
            With objAns
                .HddOverwrite = Me.HddOverwrite
                .OverwriteMode = Me.OverwriteMode
                .OverwriteMethod = Me.OverwriteMethod
            End With
            Return objAns
        End Function

        ''' <summary>
        ''' Compares ordinally and case-sensitively. If any property has been set to Nothing, this
        ''' throws.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CHddOverwrite) As Boolean
            With objInfo
                If Me.HddOverwrite.Equals(.HddOverwrite) = False Then
                    Return False
                End If
                If Me.OverwriteMode.Equals(.OverwriteMode) = False Then
                    Return False
                End If
                If Me.OverwriteMethod.Equals(.OverwriteMethod) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
