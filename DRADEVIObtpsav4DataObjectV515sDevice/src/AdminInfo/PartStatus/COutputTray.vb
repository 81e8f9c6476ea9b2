' Holds the Type and Status strings of one output tray, the element type of COutputTrayStatusList,
' with a value Copy and a field-wise Equals.
Namespace AdminInfo.PartStatus

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.AdminInfo.PartStatus")> _
    Public Class COutputTray
        Private myType As String = ""
        Private myStatus As String = ""

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        Public Property Status() As String
            Get
                Return myStatus
            End Get
            Set(ByVal Value As String)
                myStatus = Value
            End Set
        End Property

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Because strings are immutable, copying the two references yields an independent object.
        ''' </summary>
        Public Function Copy() As COutputTray
            Dim objNewInfo As New COutputTray
            With objNewInfo
                .Type = Type
                .Status = Status
            End With
            Return objNewInfo
        End Function

        ''' <summary>
        ''' Declared with Overloads, not Overrides, so collection lookups still compare by
        ''' reference. Fields are compared ordinally, Type before Status. objInfo must not be
        ''' Nothing, and a field on this instance set to Nothing throws NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COutputTray) As Boolean

            With objInfo

                'Type
                If Me.Type.Equals(.Type) = False Then
                    Return False
                End If

                'Status
                If Me.Status.Equals(.Status) = False Then
                    Return False
                End If

            End With

            Return True

        End Function

    End Class

End Namespace
