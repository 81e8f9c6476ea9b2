' Holds three fax original-width flags as strings so that XML serialization writes them under the
' type name PaperCapability, while the XmlIgnore'd Is-properties read and write the same backing
' fields as Booleans. The constructor and SetDefault load identical defaults, so a fresh object
' and a reset one compare equal. Copy and Equals work on the string properties. Any text written
' through the string setters must stay convertible by CBool for the Boolean views to work.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common
Namespace Address.Parameter
    <System.Xml.Serialization.XmlType(TypeName:="PaperCapability")> _
    Public Class CPaperCapability		'		<p> Paper Capability Setting </p>

        ''' <summary>
        ''' Each field stores a Boolean as its text form: assigning a Boolean converts it, so True
        ''' becomes the string "True".
        ''' </summary>
        Private myFaxOriginalWidth1 As String
        Private myFaxOriginalWidth2 As String
        Private myFaxOriginalWidth3 As String

        '********************Parameter Start******************************
        Public Property FaxOriginalWidth1() As String
            Get
                Return Me.myFaxOriginalWidth1
            End Get
            Set(ByVal Value As String)
                Me.myFaxOriginalWidth1 = Value
            End Set
        End Property

        Public Property FaxOriginalWidth2() As String
            Get
                Return Me.myFaxOriginalWidth2
            End Get
            Set(ByVal Value As String)
                Me.myFaxOriginalWidth2 = Value
            End Set
        End Property

        Public Property FaxOriginalWidth3() As String
            Get
                Return Me.myFaxOriginalWidth3
            End Get
            Set(ByVal Value As String)
                Me.myFaxOriginalWidth3 = Value
            End Set
        End Property
        '********************Parameter End********************************

        Public Sub New()
            ' Only the first width is on by default, so the fields become "True", "False" and
            ' "False".
            Me.myFaxOriginalWidth1 = CBool(True)
            Me.myFaxOriginalWidth2 = CBool(False)
            Me.myFaxOriginalWidth3 = CBool(False)
        End Sub

        Public Function Copy() As CPaperCapability
            Dim objInfo As New CPaperCapability 'Return Value

            With objInfo
                .FaxOriginalWidth1 = Me.FaxOriginalWidth1
                .FaxOriginalWidth2 = Me.FaxOriginalWidth2
                .FaxOriginalWidth3 = Me.FaxOriginalWidth3
            End With
            Return objInfo
        End Function

        Overloads Function Equals(ByVal objInfo As CPaperCapability) As Boolean
            Dim tmpPaperCapability As CPaperCapability = objInfo 'ʂ

            ' ToUpper makes the comparison ignore letter case, so "true" matches "True". A field
            ' or argument left as Nothing raises NullReferenceException here.
            If Me.FaxOriginalWidth1.ToUpper.Equals(tmpPaperCapability.FaxOriginalWidth1.ToUpper) = False Then Return False
            If Me.FaxOriginalWidth2.ToUpper.Equals(tmpPaperCapability.FaxOriginalWidth2.ToUpper) = False Then Return False
            If Me.FaxOriginalWidth3.ToUpper.Equals(tmpPaperCapability.FaxOriginalWidth3.ToUpper) = False Then Return False

            Return True
        End Function

        Sub SetDefault()
            ' These values must match the constructor's defaults, or a reset object would no
            ' longer equal a new one.
            Me.myFaxOriginalWidth1 = CBool(True)
            Me.myFaxOriginalWidth2 = CBool(False)
            Me.myFaxOriginalWidth3 = CBool(False)
        End Sub

        '**FirstDateModi
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFaxOriginalWidth1() As Boolean
            Get
                ' CBool parses the stored text, so text that is neither a Boolean nor a number,
                ' such as an empty string set through FaxOriginalWidth1, makes this getter throw
                ' InvalidCastException.
                Return CBool(Me.myFaxOriginalWidth1)
            End Get
            Set(ByVal Value As Boolean)
                Me.myFaxOriginalWidth1 = Value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFaxOriginalWidth2() As Boolean
            Get
                Return CBool(Me.myFaxOriginalWidth2)
            End Get
            Set(ByVal Value As Boolean)
                Me.myFaxOriginalWidth2 = Value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFaxOriginalWidth3() As Boolean
            Get
                Return CBool(Me.myFaxOriginalWidth3)
            End Get
            Set(ByVal Value As Boolean)
                Me.myFaxOriginalWidth3 = Value
            End Set
        End Property

    End Class
End Namespace
