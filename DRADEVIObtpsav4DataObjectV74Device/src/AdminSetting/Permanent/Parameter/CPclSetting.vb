Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' PCL settings. Font is the only nested object, so Copy and Equals delegate to CPclFont for
    ''' it.
    ''' </summary>
    Public Class CPclSetting

#Region "Variable"
        Private myLinePerPage As String
        Private myWideA4 As String
        Private myFont As CPclFont
        Private myCrLfMapping As String
        Private myFontSource As String
        Private myPclErrorPrint As String
#End Region

#Region "Property"
        Public Property LinePerPage() As String
            Get
                Return myLinePerPage
            End Get
            Set(ByVal value As String)

                myLinePerPage = value
            End Set
        End Property

        Public Property WideA4() As String
            Get
                Return myWideA4
            End Get
            Set(ByVal value As String)

                myWideA4 = value
            End Set
        End Property

        ''' <summary>
        ''' The setter accepts Nothing, but Copy and Equals call members of Font. Keep it non-null.
        ''' </summary>
        Public Property Font() As CPclFont
            Get
                Return myFont
            End Get
            Set(ByVal value As CPclFont)

                myFont = value
            End Set
        End Property

        Public Property CrLfMapping() As String
            Get
                Return myCrLfMapping
            End Get
            Set(ByVal value As String)

                myCrLfMapping = value
            End Set
        End Property

        Public Property FontSource() As String
            Get
                Return myFontSource
            End Get
            Set(ByVal value As String)

                myFontSource = value
            End Set
        End Property

        Public Property PclErrorPrint() As String
            Get
                Return myPclErrorPrint
            End Get
            Set(ByVal value As String)

                myPclErrorPrint = value
            End Set
        End Property
#End Region

        '                       '
        'Functions and Methods  '
        '                       '
#Region "Initialize"
        ''' <summary>
        ''' Class Initialize
        ''' </summary>
        ''' <remarks></remarks>

        Public Sub New()
            myLinePerPage = ""
            myWideA4 = ""
            ' Font is created here rather than left as Nothing, because Copy calls Me.Font.Copy
            ' and Equals calls Me.Font.Equals.
            myFont = New CPclFont
            myCrLfMapping = ""
            myFontSource = ""
            myPclErrorPrint = ""
        End Sub
#End Region

#Region "Method"

        Public Function Copy() As CPclSetting
            Dim obNew As New CPclSetting

            With obNew
                .LinePerPage = Me.LinePerPage
                .WideA4 = Me.WideA4
                ' Copy the font rather than assigning the reference, so the two settings objects
                ' never share one CPclFont.
                .Font = Me.Font.Copy
                .CrLfMapping = Me.CrLfMapping
                .FontSource = Me.FontSource
                .PclErrorPrint = Me.PclErrorPrint
            End With
            Return obNew
        End Function

        Public Overloads Function Equals(ByVal objInfo As CPclSetting) As Boolean

            With objInfo
                If Not Me.LinePerPage.Equals(.LinePerPage) Then Return False

                If Not Me.WideA4.Equals(.WideA4) Then Return False

                ' Binds to the CPclFont overload, so this is a field-by-field comparison, not a
                ' reference check.
                If Not Me.Font.Equals(.Font) Then Return False

                If Not Me.CrLfMapping.Equals(.CrLfMapping) Then Return False

                If Not Me.FontSource.Equals(.FontSource) Then Return False

                If Not Me.PclErrorPrint.Equals(.PclErrorPrint) Then Return False

            End With

            Return True
        End Function
#End Region

    End Class

End Namespace
