' Holds three text settings, Enable, Type and Density, with Copy filling a new instance from them
' and Equals comparing them ordinally in that order.
Namespace AdminSetting.Permanent.Parameter
    Public Class CAutoErase
        ''' <summary>
        ''' Starts as "False" while the other two start empty; there is no Boolean view here, so the
        ''' value is only ever handled as text.
        ''' </summary>
        Private myEnable As String = "False"
        Private myType As String = ""
        Private myDensity As String = ""

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        Public Property Density() As String
            Get
                Return myDensity
            End Get
            Set(ByVal Value As String)
                myDensity = Value
            End Set
        End Property

        Public Function Copy() As CAutoErase
            Dim objCopy As CAutoErase

            objCopy = New CAutoErase

            With objCopy
                .Enable = Me.Enable
                .Type = Me.Type
                .Density = Me.Density
            End With

            Copy = objCopy
        End Function

        Public Function Equals(ByVal objInfo As CAutoErase) As Boolean
            With objInfo
                ' The first differing field ends the check; a Nothing objInfo throws
                ' NullReferenceException when .Enable is read.
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Density.Equals(.Density) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
