' Holds PCL print settings as five string values plus a nested CPclFont. Copy builds a new
' instance with the strings transferred and the font taken through CPclFont.Copy, so the two
' settings do not share a font object. Equals compares the fields in declaration order and uses
' CPclFont.Equals for the font, returning False at the first difference.
Option Strict On
Option Explicit On

Namespace AdminSetting.Permanent.Parameter
    <Global.System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPclSetting

#Region "Constructor"
        Public Sub New()
        End Sub
#End Region

#Region "Property"
        Private myLinePerPage As String = ""
        Private myWideA4 As String = ""
        ''' <summary>
        ''' Starts as a fresh CPclFont so Copy and Equals can call into it on a new instance.
        ''' Assigning Nothing through Font would make both throw.
        ''' </summary>
        Private myFont As CPclFont = New CPclFont
        Private myCrLfMapping As String = ""
        Private myFontSource As String = ""
        Private myPclErrorPrint As String = ""

        ''' <summary>Line per Page</summary>
        Public Property LinePerPage() As String
            Get
                Return myLinePerPage
            End Get
            Set(ByVal value As String)
                myLinePerPage = value
            End Set
        End Property
        ''' <summary>Wide A4</summary>
        Public Property WideA4() As String
            Get
                Return myWideA4
            End Get
            Set(ByVal value As String)
                myWideA4 = value
            End Set
        End Property
        ''' <summary>Font</summary>
        Public Property Font() As CPclFont
            Get
                Return myFont
            End Get
            Set(ByVal value As CPclFont)
                myFont = value
            End Set
        End Property
        ''' <summary>CR/LF Mapping</summary>
        Public Property CrLfMapping() As String
            Get
                Return myCrLfMapping
            End Get
            Set(ByVal value As String)
                myCrLfMapping = value
            End Set
        End Property
        ''' <summary>Font Source</summary>
        Public Property FontSource() As String
            Get
                Return myFontSource
            End Get
            Set(ByVal value As String)
                myFontSource = value
            End Set
        End Property
        ''' <summary>PCL Error Print</summary>
        Public Property PclErrorPrint() As String
            Get
                Return myPclErrorPrint
            End Get
            Set(ByVal value As String)
                myPclErrorPrint = value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' Copy content of Current parameter instance to other instance.
        ''' </summary>
        ''' <returns>Other instance of CPclSetting</returns>
        Public Function Copy() As CPclSetting
            Dim newObj As New CPclSetting
            With newObj
                .LinePerPage = LinePerPage
                .WideA4 = WideA4
                ' CPclFont.Copy returns a new font with the same seven strings, so later edits to
                ' one setting's font do not show in the other.
                .Font = Font.Copy()
                .CrLfMapping = CrLfMapping
                .FontSource = FontSource
                .PclErrorPrint = PclErrorPrint
            End With
            Return newObj
        End Function

#Region "Compare"
        Public Overloads Function Equals(ByVal objInfo As CPclSetting) As Boolean
            ' Precondition: objInfo is not Nothing. The string checks are ordinal and
            ' case-sensitive.
            With objInfo
                If Not LinePerPage.Equals(.LinePerPage) Then
                    Return False
                End If
                If Not WideA4.Equals(.WideA4) Then
                    Return False
                End If
                ' Compares the fonts field by field through CPclFont.Equals rather than by
                ' reference. The other setting's Font must also not be Nothing, since
                ' CPclFont.Equals reads its members.
                If Not Font.Equals(.Font) Then
                    Return False
                End If
                If Not CrLfMapping.Equals(.CrLfMapping) Then
                    Return False
                End If
                If Not FontSource.Equals(.FontSource) Then
                    Return False
                End If
                If Not PclErrorPrint.Equals(.PclErrorPrint) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region
#End Region

    End Class

End Namespace
