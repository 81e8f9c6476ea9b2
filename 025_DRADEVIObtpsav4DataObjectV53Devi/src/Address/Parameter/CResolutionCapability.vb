' Records which of five scan resolutions are available, each as the text True or False in a string
' property that an XmlSerializer writes under the type name ResolutionCapability. The Is
' properties, which the serializer skips, convert the same fields with CBool on read and CStr on
' write. A new instance and SetDefault both mark the 200_100 and 200_200 entries True and the
' 300_300, 400_400 and 600_600 entries False. Copy duplicates the five strings, and Equals
' compares them as text without regard to case.
Namespace Address.Parameter

    ''' <summary>
    ''' ã'‰åº¦å¯¾å¿œãƒ‡ãƒ¼ã‚¿(ã‚¹ã‚­ãƒ£ãƒ³å°‚ç”¨)
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(TypeName:="ResolutionCapability")> _
    Public Class CResolutionCapability

#Region "Private variables"
        ''' <summary>
        ''' The fields have no initialiser. The constructor gives each one a value, so none is
        ''' Nothing on a new instance, but a setter or the XML reader can still store Nothing or any
        ''' text.
        ''' </summary>
        Private myResol200_100 As String
        Private myResol200_200 As String
        Private myResol300_300 As String
        Private myResol400_400 As String
        Private myResol600_600 As String
#End Region

#Region "IntelliSense Properties"
        ''' <summary>
        ''' èª­ ã¿å–り200_100dpi
        ''' </summary>
        Public Property Resol200_100() As String
            Get
                Return myResol200_100
            End Get
            Set(ByVal value As String)
                ' The setters store text unchecked; the Is getters accept True and False in any
                ' case, because CBool parses them case-insensitively.
                myResol200_100 = value
            End Set
        End Property
        ''' <summary>
        ''' èª­ ã¿å–り200_200dpi
        ''' </summary>
        Public Property Resol200_200() As String
            Get
                Return myResol200_200
            End Get
            Set(ByVal value As String)
                myResol200_200 = value
            End Set
        End Property
        ''' <summary>
        ''' èª­ ã¿å–り300_300dpi
        ''' </summary>
        Public Property Resol300_300() As String
            Get
                Return myResol300_300
            End Get
            Set(ByVal value As String)
                myResol300_300 = value
            End Set
        End Property
        ''' <summary>
        ''' èª­ ã¿å–り400_400dpi
        ''' </summary>
        Public Property Resol400_400() As String
            Get
                Return myResol400_400
            End Get
            Set(ByVal value As String)
                myResol400_400 = value
            End Set
        End Property
        ''' <summary>
        ''' èª­ ã¿å–り600_600dpi
        ''' </summary>
        Public Property Resol600_600() As String
            Get
                Return myResol600_600
            End Get
            Set(ByVal value As String)
                myResol600_600 = value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' ã³ãƒ³ã‚¹ãƒˆãƒ©ã‚¯ã‚¿
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Both 200 entries default to True and the rest to False; SetDefault writes the same
            ' five values, so the two lists must be kept in step.
            myResol200_100 = "True"
            myResol200_200 = "True"
            myResol300_300 = "False"
            myResol400_400 = "False"
            myResol600_600 = "False"
        End Sub

        ''' <summary>
        ''' ã‚³ãƒ”ãƒ¼
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CResolutionCapability
            ' Passes each string through the public setter; strings are immutable, so the copy and
            ' the source can be changed separately afterwards.
            Dim ResolutionCps As New CResolutionCapability
            With ResolutionCps
                .Resol200_100 = Me.Resol200_100
                .Resol200_200 = Me.Resol200_200
                .Resol300_300 = Me.Resol300_300
                .Resol400_400 = Me.Resol400_400
                .Resol600_600 = Me.Resol600_600
            End With

            Return ResolutionCps
        End Function

        ''' <summary>
        ''' Is Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CResolutionCapability) As Boolean
            ' objInfo and all ten strings compared must be non-Nothing, because ToUpper is called
            ' on each one.
            With objInfo
                ' Uppercasing both sides makes the match case-insensitive, so True and TRUE agree.
                ' The text, not the Boolean, is compared, so a stored 1 and a stored True differ
                ' here even though IsResol200_100 reads both as True.
                If Me.Resol200_100.ToUpper.Equals(.Resol200_100.ToUpper) = False Then Return False
                If Me.Resol200_200.ToUpper.Equals(.Resol200_200.ToUpper) = False Then Return False
                If Me.Resol300_300.ToUpper.Equals(.Resol300_300.ToUpper) = False Then Return False
                If Me.Resol400_400.ToUpper.Equals(.Resol400_400.ToUpper) = False Then Return False
                If Me.Resol600_600.ToUpper.Equals(.Resol600_600.ToUpper) = False Then Return False
            End With

            ' Reached only when all five pairs matched.
            Return True

        End Function

        ''' <summary>
        ''' ãƒ‡ãƒ•ã‚©ãƒ«ãƒˆå€¤ã‚’è¨­å®šã™ã‚‹(DataObject4.0用)
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Restores in place the same five values the constructor sets.
            myResol200_100 = "True"
            myResol200_200 = "True"
            myResol300_300 = "False"
            myResol400_400 = "False"
            myResol600_600 = "False"
        End Sub

#Region "IntelliSense Properties 2"
        ''' <summary>
        ''' èª­ ã¿å–り200_100dpi(Boolean)
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsResol200_100() As Boolean
            Get
                ' CBool parses the stored text. True or False in any case and numeric text
                ' convert, but an empty string or other text raises an InvalidCastException
                ' instead of returning False.
                Return CBool(myResol200_100)
            End Get
            Set(ByVal value As Boolean)
                ' CStr of a Boolean gives True or False, so after a set the field holds text that
                ' both this getter and Equals accept.
                myResol200_100 = CStr(value)
            End Set
        End Property
        ''' <summary>
        ''' èª­ ã¿å–り200_200dpi(Boolean)
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsResol200_200() As Boolean
            Get
                ' Same CBool conversion as IsResol200_100, applied to the 200_200 entry.
                Return CBool(myResol200_200)
            End Get
            Set(ByVal value As Boolean)
                myResol200_200 = CStr(value)
            End Set
        End Property
        ''' <summary>
        ''' èª­ ã¿å–り300_300dpi(Boolean)
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsResol300_300() As Boolean
            Get
                ' Same CBool conversion, applied to the 300_300 entry, which defaults to False.
                Return CBool(myResol300_300)
            End Get
            Set(ByVal value As Boolean)
                myResol300_300 = CStr(value)
            End Set
        End Property
        ''' <summary>
        ''' èª­ ã¿å–り400_400dpi(Boolean)
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsResol400_400() As Boolean
            Get
                ' Same CBool conversion, applied to the 400_400 entry.
                Return CBool(myResol400_400)
            End Get
            Set(ByVal value As Boolean)
                myResol400_400 = CStr(value)
            End Set
        End Property
        ''' <summary>
        ''' èª­ ã¿å–り600_600dpi(Boolean)
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsResol600_600() As Boolean
            Get
                ' Same CBool conversion, applied to the 600_600 entry.
                Return CBool(myResol600_600)
            End Get
            Set(ByVal value As Boolean)
                myResol600_600 = CStr(value)
            End Set
        End Property
#End Region
    End Class

End Namespace
