Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' The three width flags are stored as the strings "True"/"False" so they serialize as text.
    ''' The IsFaxOriginalWidthN properties give a Boolean view of the same fields.
    ''' </summary>
    Public Class CPaperCapability

#Region "Variable"
        Private myFaxOriginalWidth1 As String
        Private myFaxOriginalWidth2 As String
        Private myFaxOriginalWidth3 As String
#End Region

#Region "Property"
        Public Property FaxOriginalWidth1() As String
            Get
                Return myFaxOriginalWidth1
            End Get
            Set(ByVal value As String)
                myFaxOriginalWidth1 = value
            End Set
        End Property

        Public Property FaxOriginalWidth2() As String
            Get
                Return myFaxOriginalWidth2
            End Get
            Set(ByVal value As String)
                myFaxOriginalWidth2 = value
            End Set
        End Property

        Public Property FaxOriginalWidth3() As String
            Get
                Return myFaxOriginalWidth3
            End Get
            Set(ByVal value As String)
                myFaxOriginalWidth3 = value
            End Set
        End Property
#End Region

#Region "Initialize"
        ''' <summary>
        ''' Width 1 is on and widths 2 and 3 are off by default.
        ''' </summary>
        Public Sub New()
            myFaxOriginalWidth1 = "True"
            myFaxOriginalWidth2 = "False"
            myFaxOriginalWidth3 = "False"
        End Sub
#End Region

#Region "Method"
        Public Function Copy() As CPaperCapability
            Dim objNew As New CPaperCapability

            With objNew
                .FaxOriginalWidth1 = Me.FaxOriginalWidth1
                .FaxOriginalWidth2 = Me.FaxOriginalWidth2
                .FaxOriginalWidth3 = Me.FaxOriginalWidth3
            End With

            Return objNew
        End Function

        Public Overloads Function Equals(ByVal objInfo As CPaperCapability) As Boolean
            With objInfo
                If Not Me.FaxOriginalWidth1.Equals(.FaxOriginalWidth1) Then Return False
                If Not Me.FaxOriginalWidth2.Equals(.FaxOriginalWidth2) Then Return False
                If Not Me.FaxOriginalWidth3.Equals(.FaxOriginalWidth3) Then Return False
            End With
            Return True
        End Function
#End Region

#Region "Function"
        ''' <summary>
        ''' XmlIgnore keeps the Boolean view out of the XML, so each flag is written once, through
        ''' its string property. The getter uses VB string-to-Boolean conversion: "True"/"False" in
        ''' any case convert, and other text throws InvalidCastException. The setter stores "True"
        ''' or "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsFaxOriginalWidth1() As Boolean
            Get
                Return myFaxOriginalWidth1
            End Get
            Set(ByVal value As Boolean)
                myFaxOriginalWidth1 = value
            End Set
        End Property
        ''' <summary>
        ''' Same conversion rules as IsFaxOriginalWidth1, over the second flag.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsFaxOriginalWidth2() As Boolean
            Get
                Return myFaxOriginalWidth2
            End Get
            Set(ByVal value As Boolean)
                myFaxOriginalWidth2 = value
            End Set
        End Property
        ''' <summary>
        ''' Same conversion rules as IsFaxOriginalWidth1, over the third flag.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsFaxOriginalWidth3() As Boolean
            Get
                Return myFaxOriginalWidth3
            End Get
            Set(ByVal value As Boolean)
                myFaxOriginalWidth3 = value
            End Set
        End Property

#End Region

    End Class

End Namespace
