' Holds the color settings of an address parameter as XML-serializable text, with a nested
' mono-color object and a nested base-color object. Flag fields are kept as strings so the
' serializer writes them as text, while the Is properties convert the same fields to and from
' Boolean for use in code. Copy gives an independent deep copy, and Equals compares field by field
' and delegates to the nested objects. SetDefault resets an existing instance in place to the same
' values the constructor sets.
Imports System.Text
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter

Namespace Address.Parameter

    <XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class CColorInfo
        ''' <summary>
        ''' Holds Boolean text such as "True", and IsAutoInfo reads it back through conversion. Text
        ''' that is not a Boolean makes IsAutoInfo throw InvalidCastException.
        ''' </summary>
        Private myAutoInfo As String
        Private myMode As String
        Private myBiColor As String
        Private myGlossMode As String
        Private myTextLevel As String
        Private myMonoColor As CMonoColor
        Private myBaseColor As CBaseColor

        Public Const Color_FullColor As String = "FullColor"
        Public Const Color_Black As String = "Black"
        Public Const Color_Grayscale As String = "Grayscale"

        ''' <summary>
        ''' Serialized under the element name Auto. IsAutoInfo reads the same field but is excluded
        ''' from XML, so only this text form appears in the document.
        ''' </summary>
        <XmlElement(ElementName:="Auto")> _
        Public Property AutoInfo() As String
            Get
                Return myAutoInfo
            End Get
            Set(ByVal value As String)
                myAutoInfo = value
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

        Public Property BiColor() As String
            Get
                Return myBiColor
            End Get
            Set(ByVal value As String)
                myBiColor = value
            End Set
        End Property

        Public Property GlossMode() As String
            Get
                Return myGlossMode
            End Get
            Set(ByVal value As String)
                myGlossMode = value
            End Set
        End Property

        Public Property TextLevel() As String
            Get
                Return myTextLevel
            End Get
            Set(ByVal value As String)
                myTextLevel = value
            End Set
        End Property

        Public Property MonoColor() As CMonoColor
            Get
                Return myMonoColor
            End Get
            Set(ByVal value As CMonoColor)
                myMonoColor = value
            End Set
        End Property

        Public Property BaseColor() As CBaseColor
            Get
                Return myBaseColor
            End Get
            Set(ByVal value As CBaseColor)
                myBaseColor = value
            End Set
        End Property

        Public Sub New()
            ' Implicit conversion stores the text "True" here; likewise GlossMode becomes "False".
            myAutoInfo = True
            myMode = Color_FullColor
            myBiColor = "Red"
            myGlossMode = False
            myTextLevel = "0"
            myMonoColor = New CMonoColor
            myBaseColor = New CBaseColor
        End Sub

        ''' <summary>
        ''' Nested objects are copied through their own Copy so the new instance shares no mutable
        ''' object with this one, while string fields need no cloning. A MonoColor or BaseColor set
        ''' to Nothing makes this throw.
        ''' </summary>
        Public Function Copy() As CColorInfo
            Dim objInfo As New CColorInfo
            With objInfo
                .AutoInfo = Me.AutoInfo
                .Mode = Me.Mode
                .BiColor = Me.BiColor
                .GlossMode = Me.GlossMode
                .TextLevel = Me.TextLevel
                .MonoColor = Me.MonoColor.Copy()
                .BaseColor = Me.BaseColor.Copy()
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Flags are compared as Booleans, so "true" and "True" match, while Mode, BiColor and
        ''' TextLevel compare exact, case-sensitive text. The first differing field returns False,
        ''' and a Nothing argument or a Nothing string field throws NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CColorInfo) As Boolean
            With objInfo
                If Not Me.IsAutoInfo.Equals(.IsAutoInfo) Then
                    Return False
                End If

                If Not Me.Mode.Equals(.Mode) Then
                    Return False
                End If

                If Not Me.BiColor.Equals(.BiColor) Then
                    Return False
                End If

                If Not Me.IsGlossMode.Equals(.IsGlossMode) Then
                    Return False
                End If

                If Not Me.TextLevel.Equals(.TextLevel) Then
                    Return False
                End If

                If Not Me.MonoColor.Equals(.MonoColor) Then
                    Return False
                End If

                If Not Me.BaseColor.Equals(.BaseColor) Then
                    Return False
                End If
            End With
            Return True
        End Function

        Public Sub SetDefault()
            myAutoInfo = True
            myMode = Color_FullColor
            myBiColor = "Red"
            myGlossMode = False
            myTextLevel = "0"
            ' The nested objects are reset in place rather than replaced, so references held
            ' elsewhere keep pointing at the reset objects.
            myMonoColor.SetDefault()
            myBaseColor.SetDefault()
        End Sub

        <XmlIgnore()> _
        Public Property IsAutoInfo() As Boolean
            Get
                Return myAutoInfo
            End Get
            Set(ByVal value As Boolean)
                myAutoInfo = value
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsGlossMode() As Boolean
            Get
                Return myGlossMode
            End Get
            Set(ByVal value As Boolean)
                myGlossMode = value
            End Set
        End Property
    End Class

End Namespace
