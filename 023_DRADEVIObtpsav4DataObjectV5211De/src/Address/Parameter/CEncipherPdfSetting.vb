#Region " Imports "

Imports System.Xml.Serialization

#End Region

Namespace Address.Parameter
    ''' <summary>
    ''' PdfSetting
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType("EncipherPdfSetting")> _
    Public Class CEncipherPdfSetting

        Private myEncipherLevel As String
        Private myOpenPassword As String
        ''' <summary>
        ''' AuthorizeSetting is created in the constructor. The setter also accepts Nothing, after
        ''' which Copy and Equals throw NullReferenceException.
        ''' </summary>
        Private myAuthorizeSetting As CAuthorizeSetting

        ' Definition EncipherLevel
        Public Const EncipherLevel_None As String = "None"
        Public Const EncipherLevel_Level1 As String = "Level1"
        Public Const EncipherLevel_Level3 As String = "Level3"
        ''' <summary>
        ''' EncipherLevel is meant to hold one of these four strings. The setter does not check
        ''' this, and Equals compares the text case-sensitively.
        ''' </summary>
        Public Const EncipherLevel_Unidentified As String = "Unidentified"

        ''' <summary>
        ''' EncipherLevel
        ''' </summary>
        ''' <value>EncipherLevel (None, Level1, Level3, Unidentified)</value>
        ''' <returns>EncipherLevel (None, Level1, Level3, Unidentified)</returns>
        ''' <remarks></remarks>
        Public Property EncipherLevel() As String
            Get
                Return myEncipherLevel
            End Get
            Set(ByVal Value As String)
                myEncipherLevel = Value
            End Set
        End Property
        ''' <summary>
        ''' OpenPassword
        ''' </summary>
        ''' <value>OpenPassword (String)</value>
        ''' <returns>OpenPassword (String)</returns>
        ''' <remarks></remarks>
        Public Property OpenPassword() As String
            Get
                Return myOpenPassword
            End Get
            Set(ByVal Value As String)
                myOpenPassword = Value
            End Set
        End Property
        ''' <summary>
        ''' AuthorizeSetting
        ''' </summary>
        ''' <value>AuthorizeSetting (CAuthorizeSetting)</value>
        ''' <returns>AuthorizeSetting (CAuthorizeSetting)</returns>
        ''' <remarks></remarks>
        Public Property AuthorizeSetting() As CAuthorizeSetting
            Get
                Return myAuthorizeSetting
            End Get
            Set(ByVal Value As CAuthorizeSetting)
                myAuthorizeSetting = Value
            End Set
        End Property


        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Initialize value
            myEncipherLevel = EncipherLevel_None
            ' SetDefault resets EncipherLevel, OpenPassword and AuthorizeSetting to these same
            ' initial values.
            myOpenPassword = ""
            myAuthorizeSetting = New CAuthorizeSetting()
        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CEncipherPdfSetting

            ' Instantiate CPdfSetting
            Dim objPdfSetting As New CEncipherPdfSetting

            ' Set processing target
            With objPdfSetting

                ' Copy each elements
                .EncipherLevel = Me.EncipherLevel
                .OpenPassword = Me.OpenPassword
                ' Takes the value through CAuthorizeSetting.Copy instead of assigning the same
                ' reference. A Nothing AuthorizeSetting throws NullReferenceException here.
                .AuthorizeSetting = Me.AuthorizeSetting.Copy
            End With

            ' Return Value
            Return objPdfSetting
        End Function

        ''' <summary>
        ''' Check if objects are the same.
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CEncipherPdfSetting) As Boolean

            ' Set processing target
            With objInfo

                ' Compare each elements
                If EncipherLevel.Equals((.EncipherLevel)) = False Then Return False
                ' OpenPassword is compared ordinally and case-sensitively, like the other text
                ' fields.
                If OpenPassword.Equals((.OpenPassword)) = False Then Return False
                If AuthorizeSetting.Equals((.AuthorizeSetting)) = False Then Return False
            End With

            ' No difference is found
            Return True
        End Function

        ''' <summary>
        ''' Initializing process
        ''' </summary>
        ''' <remarks>Define the initial value of all configuration for default</remarks>
        Public Sub SetDefault()

            'EncipherLevel is the default value
            myEncipherLevel = EncipherLevel_None
            myOpenPassword = ""
            myAuthorizeSetting = New CAuthorizeSetting()

        End Sub

    End Class
End Namespace
