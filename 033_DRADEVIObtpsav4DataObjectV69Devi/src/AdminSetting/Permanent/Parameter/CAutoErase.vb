' Holds three strings for the auto erase setting: Enable starts as the text "False", and Type and
' Density start empty. Copy duplicates them into a new instance, and the typed Equals compares
' them in that order.
Namespace AdminSetting.Permanent.Parameter
    Public Class CAutoErase
        ''' <summary>
        ''' Enable is text, not Boolean: a fresh instance holds "False", and Equals compares it as a
        ''' string, so "false" or "0" would not match "False".
        ''' </summary>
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

        Public Function Copy() As CAutoErase
            Dim objAutoErase As New CAutoErase

            With objAutoErase
                .Enable = Enable
                .Type = Type
                .Density = Density
            End With

            Return objAutoErase
        End Function

        ''' <summary>
        ''' Uses ordinal String.Equals per field and returns False at the first mismatch. A Nothing
        ''' argument throws NullReferenceException, and as an overload it leaves
        ''' Object.Equals(Object) as reference equality.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAutoErase) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.Type.Equals(.Type) = False Then
                    Return False
                End If
                If Me.Density.Equals(.Density) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
