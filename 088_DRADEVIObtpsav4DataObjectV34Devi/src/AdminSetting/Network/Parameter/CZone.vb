' Holds a zone's Desired and Current values as strings, both starting empty, serialized under the
' XML type name Zone; Copy clones the pair into a new instance and Equals compares both.
Namespace AdminSetting.Network.Parameter
    ''' Zone
    ''' <summary>
    ''' Zone 情報
    ''' </summary>
    <Xml.Serialization.XmlType(TypeName:="Zone")> _
    Public Class CZone
        Private myDesired As String = ""
        Private myCurrent As String = ""

        Public Property Desired() As String
            Get
                Return Me.myDesired
            End Get
            Set(ByVal value As String)
                Me.myDesired = value
            End Set
        End Property

        Public Property Current() As String
            Get
                Return Me.myCurrent
            End Get
            Set(ByVal Value As String)
                Me.myCurrent = Value
            End Set
        End Property

        Public Sub New()
        End Sub
        Public Function Copy() As CZone
            Dim zone As New CZone
            With zone
                .Desired = Me.Desired
                .Current = Me.Current
            End With
            Return zone
        End Function
        ''' <summary>
        ''' Overloads rather than overrides Object.Equals, so only calls typed as CZone use it;
        ''' objInfo must not be Nothing, and each string is compared case-sensitively.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CZone) As Boolean
            With objInfo
                If Not Me.Desired.Equals(.Desired) Then
                    Return False
                End If
                If Not Me.Current.Equals(.Current) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
