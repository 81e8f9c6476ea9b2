' Holds a searchable PDF setting as four strings that the XML serializer reads and writes, three
' of which act as switches stored as the text "On" or "Off". The Boolean IsEnable,
' IsDirectionCorrectionSetting and IsSearchablePdfAutoFileName properties read and write those
' same fields but are excluded from XML, so the serialized form carries only the strings. Equals
' looks at the language, direction correction and auto file name fields only when the switch is
' on.
Namespace Address.Parameter
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
Public Class CSearchablePdf

    ''' <summary>
    ''' Raw switch text; only the exact, case-sensitive "On" reads as enabled, so "on", "ON" or any
    ''' other value counts as off.
    ''' </summary>
    Dim myEnable As String
    Dim mySelectLanguage As String
    Dim myDirectionCorrectionSetting As String
    Dim mySearchablePdfAutoFileName As String

    ''' <summary>
    ''' Text forms of the switches; the Boolean setters write only these two values, and the getters
    ''' match COMMON_ON with an ordinal comparison.
    ''' </summary>
    Private Const COMMON_ON = "On"
    Private Const COMMON_OFF = "Off"


    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property

    Public Property SelectLanguage() As String
        Get
            Return mySelectLanguage
        End Get
        Set(ByVal Value As String)
            mySelectLanguage = Value
        End Set
    End Property

    Public Property DirectionCorrectionSetting() As String
        Get
            Return myDirectionCorrectionSetting
        End Get
        Set(ByVal Value As String)
            myDirectionCorrectionSetting = Value
        End Set
    End Property

    Public Property SearchablePdfAutoFileName() As String
        Get
            Return mySearchablePdfAutoFileName
        End Get
        Set(ByVal Value As String)
            mySearchablePdfAutoFileName = Value
        End Set
    End Property


    ''' <summary>
    ''' Starts every field as an empty string, which each Is property reads as False, so a new
    ''' object counts as disabled until Enable is set or SetDefault runs.
    ''' </summary>
    Public Sub New()
        myEnable = ""
        mySelectLanguage = ""
        myDirectionCorrectionSetting = ""
        mySearchablePdfAutoFileName = ""
    End Sub

    ''' <summary>
    ''' Strings are immutable, so copying the references gives an independent object: changing a
    ''' property of the copy does not affect the original.
    ''' </summary>
    Public Function Copy() As CSearchablePdf
        Copy = New CSearchablePdf
        With Copy
            .Enable = Me.Enable
            .SelectLanguage = Me.SelectLanguage
            .DirectionCorrectionSetting = Me.DirectionCorrectionSetting
            .SearchablePdfAutoFileName = Me.SearchablePdfAutoFileName
        End With
    End Function

    ''' <summary>
    ''' Compares on/off state rather than raw text: Enable "Off" and Enable "" both give IsEnable
    ''' False, so two such objects are equal even if their other three fields differ. This overload
    ''' is chosen only when the argument's static type is CSearchablePdf.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CSearchablePdf) As Boolean
        With objInfo
            If Not Me.IsEnable.Equals(.IsEnable) Then Return False
            ' The remaining fields matter only when both objects are enabled; these comparisons
            ' are ordinal and case-sensitive.
            If Me.IsEnable Then
                If Not Me.SelectLanguage.Equals(.SelectLanguage) Then Return False
                If Not Me.DirectionCorrectionSetting.Equals(.DirectionCorrectionSetting) Then Return False
                If Not Me.SearchablePdfAutoFileName.Equals(.SearchablePdfAutoFileName) Then Return False
            End If
        End With

        Return True
    End Function

    ''' <summary>
    ''' Resets only the two switches to Off; SelectLanguage and SearchablePdfAutoFileName keep their
    ''' current values.
    ''' </summary>
    Public Sub SetDefault()
        Me.myEnable = COMMON_OFF
        Me.myDirectionCorrectionSetting = COMMON_OFF
    End Sub


    ''' <summary>
    ''' Excluded from XML so the same state is not written twice; setting True stores "On" and False
    ''' stores "Off", never an empty string.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            If myEnable Is Nothing OrElse myEnable.Length = 0 Then Return False

            If myEnable.Equals(COMMON_ON) Then Return True

            Return False
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                myEnable = COMMON_ON
            Else
                myEnable = COMMON_OFF
            End If
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsDirectionCorrectionSetting() As Boolean
        Get
            If myDirectionCorrectionSetting Is Nothing OrElse myDirectionCorrectionSetting.Length = 0 Then Return False

            If myDirectionCorrectionSetting.Equals(COMMON_ON) Then Return True

            Return False
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                myDirectionCorrectionSetting = COMMON_ON
            Else
                myDirectionCorrectionSetting = COMMON_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gives the auto file name field the same On/Off reading as the other two switches, even
    ''' though its XML property is a plain string.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsSearchablePdfAutoFileName() As Boolean
        Get
            If mySearchablePdfAutoFileName Is Nothing OrElse mySearchablePdfAutoFileName.Length = 0 Then Return False

            If mySearchablePdfAutoFileName.Equals(COMMON_ON) Then Return True

            Return False
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                mySearchablePdfAutoFileName = COMMON_ON
            Else
                mySearchablePdfAutoFileName = COMMON_OFF
            End If
        End Set
    End Property

End Class
End Namespace
