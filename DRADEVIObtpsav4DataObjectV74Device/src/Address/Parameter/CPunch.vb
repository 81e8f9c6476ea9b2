' Stores three punching settings (enable, hole, direction) as strings in a value object that can
' be written to XML. Copy copies the fields one by one, and Equals compares them ordinally and
' case-sensitively.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Namespace Address.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> Public Class CPunch
        Private myEnable As String
        Private myHole As String
        Private myDirection As String

        '********************Parameter Start******************************
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Public Property Hole() As String
            Get
                Return Me.myHole
            End Get
            Set(ByVal Value As String)
                Me.myHole = Value
            End Set
        End Property

        Public Property Direction() As String
            Get
                Return Me.myDirection
            End Get
            Set(ByVal Value As String)
                Me.myDirection = Value
            End Set
        End Property
        '********************Parameter End********************************

        Public Sub New()
            ' Empty strings instead of Nothing let Equals call .Equals on each field of a fresh
            ' instance. If a property is later set to Nothing, Equals raises
            ' NullReferenceException when it reaches that field.
            Me.myEnable = ""
            Me.myHole = ""
            Me.myDirection = ""
        End Sub

        Public Function Copy() As CPunch
            Dim objInfo As New CPunch 'Return Value

            With objInfo
                ' Strings cannot be changed in place, so copying the references is enough to give
                ' the copy its own independent values.
                .Enable = Me.Enable
                .Hole = Me.Hole
                .Direction = Me.Direction
            End With
            Return objInfo
        End Function

        Overloads Function Equals(ByVal objInfo As CPunch) As Boolean
            Dim tmpPunch As CPunch = objInfo 'ʂ

            ' Fields are tested in order and the first mismatch returns False. The test is
            ' case-sensitive, so "On" and "on" differ. A Nothing argument raises
            ' NullReferenceException here.
            If Me.Enable.Equals(tmpPunch.Enable) = False Then Return False
            If Me.Hole.Equals(tmpPunch.Hole) = False Then Return False
            If Me.Direction.Equals(tmpPunch.Direction) = False Then Return False

            Return True
        End Function

    End Class
End Namespace
