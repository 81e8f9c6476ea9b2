' Combines five string settings with a nested CPclFont in one object that XmlSerializer writes as
' text elements plus a nested Font element. Fields are initialized at declaration, so the implicit
' constructor yields empty strings and a fresh CPclFont. Copy is deep for Font because it calls
' CPclFont.Copy. Equals hands the Font comparison to CPclFont.Equals, so both depend on Font not
' being Nothing.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common

Namespace AdminSetting.Permanent.Parameter
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPclSetting

        Private myLinePerPage As String = ""
        Private myWideA4 As String = ""
        ''' <summary>
        ''' Exposed by reference through the Font property: a caller that assigns Font keeps a
        ''' handle to the same instance, and assigning Nothing makes Copy and Equals throw.
        ''' </summary>
        Private myFont As New CPclFont
        Private myCrLfMapping As String = ""
        Private myFontSource As String = ""
        Private myPclErrorPrint As String = ""


        Public Property LinePerPage() As String
            Set(ByVal Value As String)
                myLinePerPage = Value
            End Set
            Get
                Return myLinePerPage
            End Get
        End Property

        Public Property WideA4() As String
            Set(ByVal Value As String)
                myWideA4 = Value
            End Set
            Get
                Return myWideA4
            End Get
        End Property

        Public Property Font() As CPclFont
            Set(ByVal Value As CPclFont)
                myFont = Value
            End Set
            Get
                Return myFont
            End Get
        End Property

        Public Property CrLfMapping() As String

            Set(ByVal Value As String)
                myCrLfMapping = Value
            End Set
            Get
                Return myCrLfMapping
            End Get
        End Property

        Public Property FontSource() As String
            Set(ByVal Value As String)
                myFontSource = Value
            End Set
            Get
                Return myFontSource
            End Get
        End Property

        Public Property PclErrorPrint() As String
            Set(ByVal Value As String)
                myPclErrorPrint = Value
            End Set
            Get
                Return myPclErrorPrint
            End Get
        End Property

        Public Function Copy() As CPclSetting
            Dim objInfoCopy As New CPclSetting
            With objInfoCopy

                .LinePerPage = LinePerPage
                .WideA4 = WideA4
                ' Calls CPclFont.Copy, so the copy gets its own font object, and changing
                ' copy.Font.Point leaves this instance's font untouched.
                .Font = Font.Copy

                .CrLfMapping = CrLfMapping
                .FontSource = FontSource
                .PclErrorPrint = PclErrorPrint
            End With

            Return objInfoCopy
        End Function

        Public Function Equals(ByVal objInfo As CPclSetting) As Boolean

            With objInfo

                If Not LinePerPage.Equals(.LinePerPage) Then Return False
                If Not WideA4.Equals(.WideA4) Then Return False
                ' The argument's static type is CPclFont, so this resolves to
                ' CPclFont.Equals(CPclFont), a field-by-field text comparison rather than a
                ' reference check.
                If Not Font.Equals(.Font) Then Return False
                If Not CrLfMapping.Equals(.CrLfMapping) Then Return False
                If Not FontSource.Equals(.FontSource) Then Return False
                If Not PclErrorPrint.Equals(.PclErrorPrint) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
