' Describes colour settings: an AutoInfo flag, a Mode (see the Color_ constants), a BiColor name,
' a GlossMode flag, a TextLevel, and nested MonoColor and BaseColor objects. The flags are kept as
' text so they serialize as "True" or "False"; IsAutoInfo and IsGlossMode offer Boolean views that
' XML skips. The constructor and SetDefault write the same string values: AutoInfo "True", Mode
' "FullColor", BiColor "Red", GlossMode "False" and TextLevel "0". The constructor creates the
' nested objects, while SetDefault resets them in place. Copy and Equals walk the members in one
' order and pass the nested ones to their own methods.
Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' ColorInfo
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CColorInfo

    #Region "Constant"
        ''' <summary>
        ''' Known values for Mode; the constructor and SetDefault use Color_FullColor. The setter
        ''' accepts any text.
        ''' </summary>
        Public Const Color_FullColor As String = "FullColor"
        Public Const Color_Black As String = "Black"
        Public Const Color_Grayscale As String = "Grayscale"
    #End Region

    #Region "Member"
        Private myAutoInfo As String
        Private myMode As String
        Private myBiColor As String
        Private myGlossMode As String
        Private myTextLevel As String
        Private myMonoColor As CMonoColor
        Private myBaseColor As CBaseColor
    #End Region

    #Region "Property"
        Public Property AutoInfo() As String
            Get
                Return myAutoInfo
            End Get
            Set(ByVal Value As String)
                myAutoInfo = Value
            End Set

        End Property

        Public Property Mode() As String
            Get
                Return myMode
            End Get
            Set(ByVal Value As String)
                myMode = Value
            End Set

        End Property

        Public Property BiColor() As String
            Get
                Return myBiColor
            End Get
            Set(ByVal Value As String)
                myBiColor = Value
            End Set

        End Property

        Public Property GlossMode() As String
            Get
                Return myGlossMode
            End Get
            Set(ByVal Value As String)
                myGlossMode = Value
            End Set

        End Property

        Public Property TextLevel() As String
            Get
                Return myTextLevel
            End Get
            Set(ByVal Value As String)
                myTextLevel = Value
            End Set

        End Property

        Public Property MonoColor() As CMonoColor
            Get
                Return myMonoColor
            End Get
            Set(ByVal Value As CMonoColor)
                myMonoColor = Value
            End Set

        End Property

        Public Property BaseColor() As CBaseColor
            Get
                Return myBaseColor
            End Get
            Set(ByVal Value As CBaseColor)
                myBaseColor = Value
            End Set

        End Property
    #End Region

    #Region "Constructor"
        ''' <summary>
        ''' Sets the values directly instead of calling SetDefault, because SetDefault resets the
        ''' nested objects and needs them to exist. Boolean literals become "True" and "False".
        ''' </summary>
        Public Sub New()
            myAutoInfo = True
            myMode = Color_FullColor
            myBiColor = "Red"
            myGlossMode = False
            myTextLevel = "0"
            myMonoColor = New CMonoColor
            myBaseColor = New CBaseColor
        End Sub
    #End Region

    #Region "Method"
        Public Function Copy() As CColorInfo
            Dim objColorInfo As New CColorInfo
            With objColorInfo
                .AutoInfo = AutoInfo
                .Mode = Mode
                .BiColor = BiColor
                .GlossMode = GlossMode
                .TextLevel = TextLevel
                ' The nested objects receive the results of their own Copy methods, while the five
                ' strings are assigned directly.
                .MonoColor = MonoColor.Copy()
                .BaseColor = BaseColor.Copy()
            End With

            Return objColorInfo
        End Function

        ''' <summary>
        ''' Compares the five strings, then MonoColor and BaseColor through their own Equals,
        ''' stopping at the first difference. A GlossMode of "False" and one of "false" count as
        ''' different. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CColorInfo) As Boolean
            Dim colorInfo As CColorInfo = objInfo
            If Not AutoInfo.Equals(colorInfo.AutoInfo) Then
                Return False
            ElseIf Not Mode.Equals(colorInfo.Mode) Then
                Return False
            ElseIf Not BiColor.Equals(colorInfo.BiColor) Then
                Return False
            ElseIf Not GlossMode.Equals(colorInfo.GlossMode) Then
                Return False
            ElseIf Not TextLevel.Equals(colorInfo.TextLevel) Then
                Return False
            ElseIf Not MonoColor.Equals(colorInfo.MonoColor) Then
                Return False
            ElseIf Not BaseColor.Equals(colorInfo.BaseColor) Then
                Return False
            End If
            colorInfo = Nothing
            Return True
        End Function

        ''' <summary>
        ''' Must stay in step with the constructor, so that the five strings of a reset instance
        ''' match those of a new one.
        ''' </summary>
        Public Sub SetDefault()
            myAutoInfo = True
            myMode = Color_FullColor
            myBiColor = "Red"
            myGlossMode = False
            myTextLevel = "0"
            myMonoColor.SetDefault()
            myBaseColor.SetDefault()
        End Sub
    #End Region


        ''' <summary>
        ''' Reading converts the stored text to Boolean, and text that VB cannot convert raises an
        ''' error. Writing stores "True" or "False" in the field that AutoInfo exposes.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsAutoInfo() As Boolean
            Get
                Return myAutoInfo
            End Get
            Set(ByVal Value As Boolean)
                myAutoInfo = Value
            End Set

        End Property

        ''' <summary>
        ''' Applies the same conversion as IsAutoInfo to the GlossMode field.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsGlossMode() As Boolean
            Get
                Return myGlossMode
            End Get
            Set(ByVal Value As Boolean)
                myGlossMode = Value
            End Set

        End Property



    End Class
End Namespace
