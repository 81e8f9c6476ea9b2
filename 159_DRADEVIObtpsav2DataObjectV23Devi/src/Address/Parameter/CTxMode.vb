' Two-string XML-serializable record of an enable value and a mode, both empty by default, with
' copy, compare and reset helpers.
Namespace Address.Parameter
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.Address.Parameter")> _
Public Class CTxMode

    ''' <summary>
    ''' Kept as raw text; unlike CTimer, there is no Boolean view of this flag.
    ''' </summary>
    Private myEnable As String
    Private myMode As String

    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal value As String)
            myEnable = value
        End Set
    End Property

    Public Property Mode() As String
        Get
            Return myMode
        End Get
        Set(ByVal value As String)
            myMode = value
        End Set
    End Property

    Public Sub New()
        myEnable = ""
        myMode = ""
    End Sub

    Public Function Copy() As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.Parameter.CTxMode
        Dim objNewInfo As New DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.Parameter.CTxMode

        With objNewInfo
            .Enable = Me.Enable
            .Mode = Me.Mode
        End With
        Return objNewInfo
    End Function

    ''' <summary>
    ''' Ordinal, case-sensitive check of Enable and then Mode; it returns False at the first
    ''' mismatch and needs objInfo and both fields to be non-Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.Parameter.CTxMode) As Boolean
        With objInfo
            If Not Me.Enable.Equals(.Enable) Then
                Return False
            End If

            If Not Me.Mode.Equals(.Mode) Then
                Return False
            End If
        End With

        Return True
    End Function

    Public Sub SetDefault()
        myEnable = ""
        myMode = ""
    End Sub

End Class
End Namespace
