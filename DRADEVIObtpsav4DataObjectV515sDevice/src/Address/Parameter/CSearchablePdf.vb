' Holds the searchable-PDF settings of an address parameter as four strings that serialize to XML,
' with Boolean views over the "On"/"Off" strings for code that works with flags. The string
' properties and the Is... wrappers read and write the same private fields, so a change made
' through one is seen through the other. Copy and Equals duplicate and compare the string state,
' and SetDefault puts the two switch fields into the Off state.
Namespace Address.Parameter
    ''' <summary>
    ''' Searchable Pdfè¨­å®š
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.Address.Parameter")> _
    Public Class CSearchablePdf

        ''' <summary>
        ''' BooleanOn
        ''' </summary>
        ''' <remarks></remarks>
        Private Const COMMON_ON As String = "On"

        ''' <summary>
        ''' OnOffã®å®šæ•°å®šç¾©[Off]
        ''' </summary>
        ''' <remarks></remarks>
        Private Const COMMON_OFF As String = "Off"

#Region "Private variables"
        ''' <summary>
        ''' All four fields start as the empty string, which the Is... getters read as False, so a
        ''' fresh object counts as disabled.
        ''' </summary>
        Private myEnable As String = ""
        Private mySelectLanguage As String = ""
        Private myDirectionCorrectionSetting As String = ""
        Private mySearchablePdfAutoFileName As String = ""
#End Region

#Region "IntelliSense Properties"
        ''' <summary>
        ''' æœ‰ åŠ¹
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' SelectLanguage
        ''' </summary>
        Public Property SelectLanguage() As String
            Get
                Return mySelectLanguage
            End Get
            Set(ByVal value As String)
                mySelectLanguage = value
            End Set
        End Property

        ''' <summary>
        ''' Direction Correction Setting
        ''' </summary>
        Public Property DirectionCorrectionSetting() As String
            Get
                Return myDirectionCorrectionSetting
            End Get
            Set(ByVal value As String)
                myDirectionCorrectionSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Searchable Pdf Auto File Name
        ''' </summary>
        Public Property SearchablePdfAutoFileName() As String
            Get
                Return mySearchablePdfAutoFileName
            End Get
            Set(ByVal value As String)
                mySearchablePdfAutoFileName = value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' ã‚³ãƒ³ã‚¹ãƒˆãƒ©ã‚¯ã‚¿
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Reassigns the same empty strings the field initializers already give, so the object
            ' starts in the same state either way.
            myEnable = ""
            mySelectLanguage = ""
            myDirectionCorrectionSetting = ""
            mySearchablePdfAutoFileName = ""
        End Sub

        ''' <summary>
        ''' ã‚³ãƒ”ãƒ¼
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSearchablePdf
            ' Strings are immutable in .NET, so assigning each property gives the clone values it
            ' cannot change in this object; the two share no mutable state.
            Dim SerchablePdfInfo As New CSearchablePdf
            With SerchablePdfInfo
                .Enable = Me.Enable
                .SelectLanguage = Me.SelectLanguage
                .DirectionCorrectionSetting = Me.DirectionCorrectionSetting
                .SearchablePdfAutoFileName = Me.SearchablePdfAutoFileName
            End With
            Return SerchablePdfInfo
        End Function

        ''' <summary>
        ''' Is Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSearchablePdf) As Boolean
            ' objInfo must not be Nothing, since its members are read here. The comparison uses
            ' IsEnable, not the raw Enable string, so "" and "Off" count as equal because both map
            ' to False.
            With objInfo
                If Me.IsEnable.Equals(.IsEnable) = False Then Return False
                ' When both objects are disabled, the other three settings are ignored, so objects
                ' that differ only in language or file-name setting still compare equal. When
                ' enabled, each string is compared with case-sensitive ordinal String.Equals, so
                ' "en" against "EN" returns False; this object's strings must not be Nothing here.
                If Me.IsEnable = True Then
                    If Me.SelectLanguage.Equals(.SelectLanguage) = False Then Return False
                    If Me.DirectionCorrectionSetting.Equals(.DirectionCorrectionSetting) = False Then Return False
                    If Me.SearchablePdfAutoFileName.Equals(.SearchablePdfAutoFileName) = False Then Return False
                End If

            End With

            Return True
        End Function

        ''' <summary>
        ''' ãƒ‡ãƒ•ã‚©ãƒ«ãƒˆå€¤ã‚’è¨­å®šã™ã‚‹(DataObject4.0用)
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Only the two switch fields become "Off"; SelectLanguage and
            ' SearchablePdfAutoFileName keep what they held, so a caller needing them reset must
            ' assign them separately.
            myEnable = COMMON_OFF
            myDirectionCorrectionSetting = COMMON_OFF
        End Sub
#Region "IntelliSense Properties 2"
        ''' <summary>
        ''' Is Enable
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Maps the stored string to a flag: Nothing or "" gives False, exactly "On" gives
                ' True, and anything else gives False, including "on" because the match is
                ' case-sensitive. XmlIgnore keeps this view out of the serialized form, so only
                ' the Enable string is written.
                If myEnable Is Nothing OrElse myEnable.Length = 0 Then
                    Return False
                End If
                If myEnable.Equals(CSearchablePdf.COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Setting the flag always stores one of the two constants, so the value
                ' round-trips: True writes "On", which the getter reads back as True.
                If value Then
                    myEnable = CSearchablePdf.COMMON_ON
                Else
                    myEnable = CSearchablePdf.COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Is myDirectionCorrectionSetting
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDirectionCorrectionSetting() As Boolean
            Get
                ' Same mapping as IsEnable, applied to the direction-correction string: only an
                ' exact "On" is True.
                If myDirectionCorrectionSetting Is Nothing OrElse myDirectionCorrectionSetting.Length = 0 Then
                    Return False
                End If
                If myDirectionCorrectionSetting.Equals(CSearchablePdf.COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myDirectionCorrectionSetting = CSearchablePdf.COMMON_ON
                Else
                    myDirectionCorrectionSetting = CSearchablePdf.COMMON_OFF
                End If
            End Set
        End Property


        ''' <summary>
        ''' Is SearchablePdf File Name
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSearchablePdfAutoFileName() As Boolean
            Get
                ' Reads the auto-file-name string as an On/Off switch with the same exact-"On"
                ' rule, so any other value loaded from XML reads back as False here.
                If mySearchablePdfAutoFileName Is Nothing OrElse mySearchablePdfAutoFileName.Length = 0 Then
                    Return False
                End If
                If mySearchablePdfAutoFileName.Equals(CSearchablePdf.COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    mySearchablePdfAutoFileName = CSearchablePdf.COMMON_ON
                Else
                    mySearchablePdfAutoFileName = CSearchablePdf.COMMON_OFF
                End If
            End Set
        End Property
#End Region


    End Class
End Namespace
