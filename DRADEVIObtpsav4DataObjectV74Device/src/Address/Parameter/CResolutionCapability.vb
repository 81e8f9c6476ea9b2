' Records which of five scan resolutions, from 200x100 up to 600x600, are available. Each flag is
' kept as a string for serialization, and the XmlIgnore-marked IsResol properties give a Boolean
' view of it. A Boolean assigned to one of the string fields is stored as "True" or "False", and
' the IsResol getters turn that text back with CBool. Equals upper-cases both sides before
' comparing, so "true" read from XML matches "True" set in code. The constructor and SetDefault
' apply the same defaults: the two 200 dpi modes on and the three higher ones off.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common

Namespace Address.Parameter
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> Public Class CResolutionCapability

        ''' <summary>
        ''' Each field holds Boolean text such as "True" or "False", not a Boolean value, and is
        ''' written out as that text.
        ''' </summary>
        Private myResol200_100 As String
        Private myResol200_200 As String
        Private myResol300_300 As String
        Private myResol400_400 As String
        Private myResol600_600 As String

        '********************Parameter Start******************************
        Public Property Resol200_100() As String
            Get
                Return Me.myResol200_100
            End Get
            Set(ByVal Value As String)
                Me.myResol200_100 = Value
            End Set
        End Property

        Public Property Resol200_200() As String
            Get
                Return Me.myResol200_200
            End Get
            Set(ByVal Value As String)
                Me.myResol200_200 = Value
            End Set
        End Property

        Public Property Resol300_300() As String
            Get
                Return Me.myResol300_300
            End Get
            Set(ByVal Value As String)
                Me.myResol300_300 = Value
            End Set
        End Property

        Public Property Resol400_400() As String
            Get
                Return Me.myResol400_400
            End Get
            Set(ByVal Value As String)
                Me.myResol400_400 = Value
            End Set
        End Property

        Public Property Resol600_600() As String
            Get
                Return Me.myResol600_600
            End Get
            Set(ByVal Value As String)
                Me.myResol600_600 = Value
            End Set
        End Property
        '********************Parameter End********************************

        Public Sub New()
            ' Assigning CBool(True) to a String field stores the text "True"; False is stored as
            ' "False".
            Me.myResol200_100 = CBool(True)
            Me.myResol200_200 = CBool(True)
            Me.myResol300_300 = CBool(False)
            Me.myResol400_400 = CBool(False)
            Me.myResol600_600 = CBool(False)
        End Sub

        Public Function Copy() As CResolutionCapability
            Dim objInfo As New CResolutionCapability 'Return Value

            With objInfo
                .Resol200_100 = Me.Resol200_100
                .Resol200_200 = Me.Resol200_200
                .Resol300_300 = Me.Resol300_300
                .Resol400_400 = Me.Resol400_400
                .Resol600_600 = Me.Resol600_600
            End With
            Return objInfo
        End Function

        Overloads Function Equals(ByVal objInfo As CResolutionCapability) As Boolean
            Dim tmpResolutionCapability As CResolutionCapability = objInfo 'ʂ

            ' ToUpper makes each test case-insensitive. A field that is Nothing on either side
            ' raises NullReferenceException, and so does a Nothing argument.
            If Me.Resol200_100.ToUpper.Equals(tmpResolutionCapability.Resol200_100.ToUpper) = False Then Return False
            If Me.Resol200_200.ToUpper.Equals(tmpResolutionCapability.Resol200_200.ToUpper) = False Then Return False
            If Me.Resol300_300.ToUpper.Equals(tmpResolutionCapability.Resol300_300.ToUpper) = False Then Return False
            If Me.Resol400_400.ToUpper.Equals(tmpResolutionCapability.Resol400_400.ToUpper) = False Then Return False
            If Me.Resol600_600.ToUpper.Equals(tmpResolutionCapability.Resol600_600.ToUpper) = False Then Return False

            Return True
        End Function

        ''' <summary>
        ''' Mirrors the constructor exactly, so after SetDefault the instance equals a newly
        ''' constructed one.
        ''' </summary>
        Sub SetDefault()
            Me.myResol200_100 = CBool(True)
            Me.myResol200_200 = CBool(True)
            Me.myResol300_300 = CBool(False)
            Me.myResol400_400 = CBool(False)
            Me.myResol600_600 = CBool(False)
        End Sub

        '**FirstDateModi
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsResol200_100() As Boolean
            Get
                ' CBool accepts "True" or "False" in any case, and numeric text where nonzero
                ' means True. Any other text, including an empty string, raises
                ' InvalidCastException. The other IsResol getters follow the same rule.
                Return CBool(Me.myResol200_100)
            End Get
            Set(ByVal Value As Boolean)
                ' The Boolean is stored as "True" or "False", so a value set here reads back
                ' unchanged through the getter. Under Equals it also matches any case variant of
                ' that text.
                Me.myResol200_100 = Value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsResol200_200() As Boolean
            Get
                Return CBool(Me.myResol200_200)
            End Get
            Set(ByVal Value As Boolean)
                Me.myResol200_200 = Value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsResol300_300() As Boolean
            Get
                Return CBool(Me.myResol300_300)
            End Get
            Set(ByVal Value As Boolean)
                Me.myResol300_300 = Value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsResol400_400() As Boolean
            Get
                Return CBool(Me.myResol400_400)
            End Get
            Set(ByVal Value As Boolean)
                Me.myResol400_400 = Value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsResol600_600() As Boolean
            Get
                Return CBool(Me.myResol600_600)
            End Get
            Set(ByVal Value As Boolean)
                Me.myResol600_600 = Value
            End Set
        End Property

    End Class
End Namespace
