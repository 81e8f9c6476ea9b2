' Holds two tray texts, both empty by default; Copy assigns the strings to a new instance, and
' Equals compares Tray1 then Tray2 with ordinal, case-sensitive String.Equals.
Namespace AdminSetting.Permanent.Parameter

    Public Class CBinSetting

        Private myTray1 As String = ""
        Private myTray2 As String = ""

        Public Property Tray1() As String
            Get
                Return myTray1
            End Get
            Set(ByVal value As String)
                myTray1 = value
            End Set
        End Property
        Public Property Tray2() As String
            Get
                Return myTray2
            End Get
            Set(ByVal value As String)
                myTray2 = value
            End Set
        End Property
        Public Sub New()

        End Sub

        Public Function Copy() As CBinSetting
            Dim objNewInstance As New CBinSetting()

            With objNewInstance
                .Tray1 = Me.Tray1
                .Tray2 = Me.Tray2
            End With

            Return objNewInstance
        End Function
        Public Shadows Function Equals(ByVal objInfo As CBinSetting) As Boolean
            ' objInfo must not be Nothing, and Me.Tray1 and Me.Tray2 must be set; because the
            ' method is Shadows, an Object-typed call gets reference equality.
            With objInfo
                If Not Me.Tray1.Equals(.Tray1) Then
                    Return False
                End If
                If Not Me.Tray2.Equals(.Tray2) Then
                    Return False
                End If
            End With

            Return True
        End Function


    End Class

End Namespace
