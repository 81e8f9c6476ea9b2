' Groups capability settings: the Ifax flag kept as text, plus three nested objects for
' resolution, paper and compression. Copy and Equals reach into the nested objects through their
' own Copy and Equals, so their results also depend on those classes. SetDefault resets the flag
' and asks each nested object to reset itself, keeping the same object references instead of
' creating new ones.
Imports System.Text
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter

Namespace Address.Parameter

    <XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class CCapability
        Private myIfaxCapability As String
        Private myResolutionCapability As CResolutionCapability
        Private myPaperCapability As CPaperCapability
        Private myCompression As CCompression

        Public Const Resolution_Mmr As String = "MMR"
        Public Const Resolution_Mr As String = "MR"
        Public Const Resolution_Mh As String = "MH"
        Public Const Paper_A3 As String = "A3"
        Public Const Paper_B4 As String = "B4"
        Public Const Paper_A4 As String = "A4"

        Public Const Compression_600_600 As String = "600_600"
        Public Const Compression_400_400 As String = "400_400"
        Public Const Compression_300_300 As String = "300_300"
        Public Const Compression_200_200 As String = "200_200"
        Public Const Compression_200_100 As String = "200_100"

        Public Property IfaxCapability() As String
            Get
                Return myIfaxCapability
            End Get
            Set(ByVal value As String)
                myIfaxCapability = value
            End Set
        End Property

        Public Property ResolutionCapability() As CResolutionCapability
            Get
                Return myResolutionCapability
            End Get
            Set(ByVal value As CResolutionCapability)
                myResolutionCapability = value
            End Set
        End Property

        Public Property PaperCapability() As CPaperCapability
            Get
                Return myPaperCapability
            End Get
            Set(ByVal value As CPaperCapability)
                myPaperCapability = value
            End Set
        End Property

        Public Property Compression() As CCompression
            Get
                Return myCompression
            End Get
            Set(ByVal value As CCompression)
                myCompression = value
            End Set
        End Property

        Public Sub New()
            ' The Boolean False is stored as the text "False".
            myIfaxCapability = False
            myResolutionCapability = New CResolutionCapability
            myPaperCapability = New CPaperCapability
            myCompression = New CCompression
        End Sub

        Public Function Copy() As CCapability
            Dim objInfo As New CCapability
            With objInfo
                .IfaxCapability = Me.IfaxCapability
                ' Each nested object goes through its own Copy instead of having its reference
                ' assigned.
                .ResolutionCapability = Me.ResolutionCapability.Copy()
                .PaperCapability = Me.PaperCapability.Copy()
                .Compression = Me.Compression.Copy()
            End With
            Return objInfo
        End Function

        Public Function Equals(ByVal objInfo As CCapability) As Boolean
            With objInfo
                ' The Ifax flag is compared after ToUpper, so "False" and "false" match; both
                ' values must not be Nothing. The nested objects are then compared in order, and
                ' the first one that differs returns False.
                If Not Me.IfaxCapability.ToUpper.Equals(.IfaxCapability.ToUpper) Then
                    Return False
                End If

                If Not Me.ResolutionCapability.Equals(.ResolutionCapability) Then
                    Return False
                End If

                If Not Me.PaperCapability.Equals(.PaperCapability) Then
                    Return False
                End If

                If Not Me.Compression.Equals(.Compression) Then
                    Return False
                End If
            End With
            Return True
        End Function

        Public Sub SetDefault()
            myIfaxCapability = False
            ' Resets in place, so code holding a reference to a nested object sees the defaults
            ' too. Unlike New, this creates no nested objects, so each one must already be
            ' non-Nothing.
            myResolutionCapability.SetDefault()
            myPaperCapability.SetDefault()
            myCompression.SetDefault()
        End Sub

        <XmlIgnore()> _
        Public Property IsIfaxCapability() As Boolean
            Get
                ' Reading converts the text to Boolean, and text that cannot be read as one throws
                ' InvalidCastException. Writing stores "True" or "False".
                Return myIfaxCapability
            End Get
            Set(ByVal value As Boolean)
                myIfaxCapability = value
            End Set
        End Property
    End Class

End Namespace
