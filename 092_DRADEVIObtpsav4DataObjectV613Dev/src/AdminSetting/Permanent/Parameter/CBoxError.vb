' Holds two texts named for box error cases, both empty by default; Copy assigns them to a new
' instance, and Equals compares Over4Digit then UnregisteredBox with ordinal String.Equals,
' returning False at the first difference.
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
        Public Sub New()

        End Sub

        Public Function Copy() As CBoxError
            Dim objNewInstance As New CBoxError

            With objNewInstance
                .Over4Digit = Me.Over4Digit
                .UnregisteredBox = Me.UnregisteredBox
            End With

            Return objNewInstance
        End Function
        Public Shadows Function Equals(ByVal objInfo As CBoxError) As Boolean
            ' objInfo and both strings on Me must not be Nothing, or a NullReferenceException is
            ' raised; being Shadows, the method is skipped by Object-typed calls.
            With objInfo
                If Not Me.Over4Digit.Equals(.Over4Digit) Then
                    Return False
                End If
                If Not Me.UnregisteredBox.Equals(.UnregisteredBox) Then
                    Return False
                End If
            End With

            Return True
        End Function


    End Class

End Namespace
