' Holds an enable flag plus type and density texts for one erase setting; Enable defaults to the
' text "False" and the other two start empty, Copy duplicates the three strings, and Equals
' compares them in order.
Namespace AdminSetting.Permanent.Parameter

    Public Class CAutoErase

        Private myEnable As String = "False"
        Private myType As String = ""
        Private myDensity As String = ""

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property
        Public Property Density() As String
            Get
                Return myDensity
            End Get
            Set(ByVal value As String)
                myDensity = value
            End Set
        End Property
        Public Sub New()

        End Sub

        Public Function Copy() As CAutoErase
            Dim objNewInstance As New CAutoErase()

            With objNewInstance
                .Enable = Me.Enable
                .Type = Me.Type
                .Density = Me.Density
            End With

            Return objNewInstance
        End Function
        Public Shadows Function Equals(ByVal objInfo As CAutoErase) As Boolean
            ' Enable, Type and Density are compared with ordinal String.Equals; objInfo and Me's
            ' fields must not be Nothing, and the Shadows declaration means Object-typed callers
            ' get reference equality instead.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If
                If Not Me.Density.Equals(.Density) Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

End Namespace
