' Carries bind-creation settings: an enable flag, a direction held as a CDirection object, a width
' and a reduce-shift value. The three string fields start empty rather than with a chosen value,
' and the direction starts as a new CDirection. Copy and Equals handle the direction through
' CDirection's own Copy and Equals, and handle the strings by direct assignment and exact
' comparison.
Imports System.Text
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter

Namespace Address.Parameter

    <XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class CBindCreate
        Private myEnable As String
        Private myDirection As CDirection
        Private myWidth As String
        Private myReduceShift As String

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property Direction() As CDirection
            Get
                Return myDirection
            End Get
            Set(ByVal value As CDirection)
                myDirection = value
            End Set
        End Property

        Public Property Width() As String
            Get
                Return myWidth
            End Get
            Set(ByVal value As String)
                myWidth = value
            End Set
        End Property

        Public Property ReduceShift() As String
            Get
                Return myReduceShift
            End Get
            Set(ByVal value As String)
                myReduceShift = value
            End Set
        End Property

        Public Sub New()
            myEnable = ""
            myDirection = New CDirection
            myWidth = ""
            myReduceShift = ""
        End Sub

        Public Function Copy() As CBindCreate
            Dim objInfo As New CBindCreate
            With objInfo
                .Enable = Me.Enable
                ' The direction goes through CDirection.Copy instead of assigning the reference.
                ' The strings can be assigned directly because .NET strings cannot be changed in
                ' place.
                .Direction = Me.Direction.Copy()
                .Width = Me.Width
                .ReduceShift = Me.ReduceShift
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' objInfo, this instance's Direction and every string field on this instance must not be
        ''' Nothing, since each check calls Equals on them. The first mismatch returns False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CBindCreate) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

                If Not Me.Direction.Equals(.Direction) Then
                    Return False
                End If

                If Not Me.Width.Equals(.Width) Then
                    Return False
                End If

                If Not Me.ReduceShift.Equals(.ReduceShift) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

End Namespace
