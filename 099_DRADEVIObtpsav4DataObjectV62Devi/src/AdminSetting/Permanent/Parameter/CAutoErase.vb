' Holds three text settings: an on/off flag whose default is the text "False", a type and a
' density. Copy assigns the three strings to a new instance, and the typed Equals compares them
' ordinally in that order.
Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' 消去設定
    ''' </summary>
    Public Class CAutoErase

        ''' <summary>
        ''' There is no Boolean accessor here. Equals is case-sensitive, so "False" and "false" are
        ''' unequal.
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' 消去設定のON/OFF
        ''' </summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Private myType As String = ""
        ''' <summary>
        ''' 消去種別
        ''' </summary>
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        Private myDensity As String = ""
        ''' <summary>
        ''' 消去濃度
        ''' </summary>
        Public Property Density() As String
            Get
                Return Me.myDensity
            End Get
            Set(ByVal Value As String)
                Me.myDensity = Value
            End Set
        End Property

        Public Function Copy() As CAutoErase
            Dim objReturn As New CAutoErase

            With objReturn

                .Enable = Me.Enable
                .Type = Me.Type
                .Density = Me.Density

            End With

            Return objReturn
        End Function

        ''' <summary>
        ''' Returns False at the first differing member. A Nothing argument, or a Nothing member on
        ''' this side, throws NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAutoErase) As Boolean

            With objInfo

                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.Type.Equals(.Type) = False Then Return False
                If Me.Density.Equals(.Density) = False Then Return False

            End With

            Return True
        End Function
    End Class

End Namespace
