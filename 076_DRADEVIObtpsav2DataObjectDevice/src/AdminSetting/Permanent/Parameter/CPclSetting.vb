' Holds a group of print settings: line count, a WideA4 flag, CR/LF mapping, font source and error
' printing, all as strings. It also owns a CPclFont for the font attributes. The constructor
' creates the font, and Copy calls the font's Copy, so copies never share it. Equals compares the
' strings literally and passes the font comparison to CPclFont.Equals, in declaration order.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common


Namespace AdminSetting.Permanent.Parameter

    <Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPclSetting

#Region " Enum "

#End Region

        ' Private variable declaration
        Private myLinePerPage As String
        Private myWideA4 As String
        ''' <summary>
        ''' This settings object owns the font object. It must not be Nothing when Copy or Equals
        ''' runs, because both call into it.
        ''' </summary>
        Private myFont As CPclFont
        Private myCrLfMapping As String
        Private myFontSource As String
        Private myPclErrorPrint As String

#Region "Public Property"

        Public Property LinePerPage() As String
            Get
                Return myLinePerPage
            End Get
            Set(ByVal value As String)
                myLinePerPage = value
            End Set
        End Property

        '--------------------------------------------------------------------------------------------------------------------------------------
        '//--------------------------------------
        '// Property to access WideA4
        '//--------------------------------------
        '--------------------------------------------------------------------------------------------------------------------------------------

        Public Property WideA4() As String
            Get
                Return myWideA4
            End Get
            Set(ByVal value As String)
                myWideA4 = value
            End Set
        End Property

        ''' <summary>
        ''' The setter accepts any CPclFont instance, and the caller keeps a shared reference to it
        ''' until a Copy of this settings object is taken.
        ''' </summary>
        Public Property Font() As CPclFont
            Get
                Return myFont
            End Get
            Set(ByVal value As CPclFont)
                myFont = value
            End Set
        End Property

        '--------------------------------------------------------------------------------------------------------------------------------------
        '//--------------------------------------
        '// Property to access CrLfMapping
        '//--------------------------------------
        '--------------------------------------------------------------------------------------------------------------------------------------

        Public Property CrLfMapping() As String
            Get
                Return myCrLfMapping
            End Get
            Set(ByVal value As String)
                myCrLfMapping = value
            End Set
        End Property


        '--------------------------------------------------------------------------------------------------------------------------------------
        '//--------------------------------------
        '// Property to access FontSource
        '//--------------------------------------
        '--------------------------------------------------------------------------------------------------------------------------------------

        Public Property FontSource() As String
            Get
                Return myFontSource
            End Get
            Set(ByVal value As String)
                myFontSource = value
            End Set
        End Property

        '--------------------------------------------------------------------------------------------------------------------------------------
        '//--------------------------------------
        '// Property to access PclErrorPrint
        '//--------------------------------------
        '--------------------------------------------------------------------------------------------------------------------------------------

        Public Property PclErrorPrint() As String
            Get
                Return myPclErrorPrint
            End Get
            Set(ByVal value As String)
                myPclErrorPrint = value
            End Set
        End Property

        '--------------------------------------------------------------------------------------------------------------------------------------
        ' Constructor
        '--------------------------------------------------------------------------------------------------------------------------------------
        Public Sub New()

            ' Default property values
            myLinePerPage = ""
            myWideA4 = ""
            ' The font is created here so that a new settings object can be copied and compared
            ' without a null check.
            myFont = New CPclFont()
            myCrLfMapping = ""
            myFontSource = ""
            myPclErrorPrint = ""

        End Sub
#End Region

#Region "Public Method"

        ''' <summary>
        '''  Copy object value to new object
        ''' </summary>
        ''' <returns>Copied PclSetting object</returns>
        Public Function Copy() As CPclSetting

            Dim objResult As New CPclSetting()
            With objResult
                .LinePerPage = LinePerPage
                .WideA4 = WideA4
                ' The font is copied through its own Copy rather than assigned. Otherwise the copy
                ' and the original would share one CPclFont, and changing the copy's Font.Point
                ' would also change the original.
                .Font = Font.Copy()
                .CrLfMapping = CrLfMapping
                .FontSource = FontSource
                .PclErrorPrint = PclErrorPrint
            End With
            Return objResult

        End Function


        ''' <summary>
        '''  Compare value with other object
        ''' </summary>
        ''' <param name="objInfo">Object for comparing</param>
        ''' <returns>Result of comparing [True/False]</returns>
        Public Function Equals(ByVal objInfo As CPclSetting) As Boolean

            With objInfo
                If LinePerPage.Equals(.LinePerPage) = False Then Return False
                If WideA4.Equals(.WideA4) = False Then Return False
                ' All seven font attributes are compared here through CPclFont.Equals. This runs
                ' only after LinePerPage and WideA4 have matched.
                If Font.Equals(.Font) = False Then Return False
                If CrLfMapping.Equals(.CrLfMapping) = False Then Return False
                If FontSource.Equals(.FontSource) = False Then Return False
                If PclErrorPrint.Equals(.PclErrorPrint) = False Then Return False

                ' This line is reached only when the five strings and all seven font strings match
                ' exactly.
                Return True
            End With

        End Function
#End Region
    End Class
End Namespace
