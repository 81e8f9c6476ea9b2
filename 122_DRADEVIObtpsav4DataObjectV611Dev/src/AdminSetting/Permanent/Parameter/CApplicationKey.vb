Namespace AdminSetting.Permanent.Parameter
''' <summary>
''' Usage rights used for Application Key Authentication
''' </summary>
''' <remarks></remarks>
<System.Xml.Serialization.XmlType(TypeName:="ApplicationKey")> _
Public Class CApplicationKey

#Region "Inner enum"
    ''' <summary>
    ''' Define usasge rights string
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ApplicationKey_Copy As String = "Copy"
    ''' <summary>
    ''' Define usasge rights string
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ApplicationKey_FaxScan As String = "FaxScan"
    ''' <summary>
    ''' Define usasge rights string
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ApplicationKey_Fax As String = "Fax"
    ''' <summary>
    ''' Define usasge rights string
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ApplicationKey_Box As String = "Box"
    ''' <summary>
    ''' Define usasge rights string
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ApplicationKey_ImageDealer As String = "ImageDealer"
    ''' <summary>
    ''' Define usasge rights string
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ApplicationKey_Menu As String = "Menu"
    ''' <summary>
    ''' Define usasge rights string
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ApplicationKey_Browser As String = "Browser"
    ''' <summary>
    ''' Define usasge rights string
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ApplicationKey_OpenApiApplication As String = "OpenApiApplication"
    ''' <summary>
    ''' Define usasge rights string
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ApplicationKey_TenKey As String = "TenKey"
    ''' <summary>
    ''' Define usasge rights string
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ApplicationKey_EnlargeDisplay As String = "EnlargeDisplay"
    ''' <summary>
    ''' Define usasge rights string
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ApplicationKey_Help As String = "Help"
    ''' <summary>
    ''' Define usasge rights string
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ApplicationKey_VoiceGuidance As String = "VoiceGuidance"
    ''' <summary>
    ''' Define usasge rights string
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ApplicationKey_Menu2 As String = "Menu2"
    ''' <summary>
    ''' Define usasge rights string
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ApplicationKey_AccessKey As String = "AccessKey"
    ''' <summary>
    ''' Define usasge rights string
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ApplicationKey_OpenapiAppliAndIws As String = "OpenapiAppliAndIws"
    ''' <summary>
    ''' Define usasge rights string
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ApplicationKey_UbiquitousPrint As String = "UbiquitousPrint"
    ''' <summary>
    ''' Define usasge rights string
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ApplicationKey_Interrupt As String = "Interrupt"
    ''' <summary>
    ''' Define usasge rights string
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ApplicationKey_Preview As String = "Preview"
    ''' <summary>
    ''' Define usasge rights string
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ApplicationKey_SlideMenu As String = "SlideMenu"
    ''' <summary>
    ''' Define usasge rights string
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ApplicationKey_DisplayZoomFunction As String = "DisplayZoomFunction"

#End Region

#Region "Constructors"
    ''' <summary>
    ''' Default assignment of the four key slots is Copy, FaxScan, Box and Interrupt. The
    ''' application IDs start empty rather than Nothing so Equals can call String.Equals on every
    ''' field.
    ''' </summary>
    Public Sub New()
        Me.myKey1 = ApplicationKey_Copy
        Me.myKey2 = ApplicationKey_FaxScan
        Me.myKey3 = ApplicationKey_Box
        Me.myKey4 = ApplicationKey_Interrupt
        Me.myApplicationId1 = ""
        Me.myApplicationId2 = ""
        Me.myApplicationId3 = ""
        Me.myApplicationId4 = ""
    End Sub

#End Region

#Region "Publish Functions"

    ''' <summary>
    ''' Copy all properties
    ''' </summary>
    ''' <returns>CApplicationKey Object</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CApplicationKey
        Dim objNewObj As New CApplicationKey
        With objNewObj
            ' All eight fields are strings, so copying them gives a record that shares nothing
            ' mutable with this one.
            .Key1 = Me.Key1
            .Key2 = Me.Key2
            .Key3 = Me.Key3
            .Key4 = Me.Key4
            .ApplicationId1 = Me.ApplicationId1
            .ApplicationId2 = Me.ApplicationId2
            .ApplicationId3 = Me.ApplicationId3
            .ApplicationId4 = Me.ApplicationId4
        End With
        Return objNewObj
    End Function

    ''' <summary>
    '''  Equals
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CApplicationKey) As Boolean
        ' Keys are compared before application IDs, each by slot position. The same four keys in a
        ' different order count as a change. Comparison is ordinal, so "copy" differs from
        ' ApplicationKey_Copy.
        With objInfo
            If Not Me.Key1.Equals(.Key1) Then Return False
            If Not Me.Key2.Equals(.Key2) Then Return False
            If Not Me.Key3.Equals(.Key3) Then Return False
            If Not Me.Key4.Equals(.Key4) Then Return False
            If Not Me.ApplicationId1.Equals(.ApplicationId1) Then Return False
            If Not Me.ApplicationId2.Equals(.ApplicationId2) Then Return False
            If Not Me.ApplicationId3.Equals(.ApplicationId3) Then Return False
            If Not Me.ApplicationId4.Equals(.ApplicationId4) Then Return False

        End With
        ' Reached only when all eight fields match.
        Equals = True
    End Function

#End Region

#Region "Properties"

    ''' <summary>
    ''' The key slots are meant to hold the text of the ApplicationKey_ constants. The setters do
    ''' not check this and store any string as given.
    ''' </summary>
    Private myKey1 As String
    Private myKey2 As String
    Private myKey3 As String
    Private myKey4 As String
    ''' <summary>
    ''' Four ID slots, numbered like the four key slots. Copy and Equals treat each slot
    ''' independently.
    ''' </summary>
    Private myApplicationId1 As String
    Private myApplicationId2 As String
    Private myApplicationId3 As String
    Private myApplicationId4 As String

    ''' <summary>
    ''' Key Displayed on the Touch Screen of the MFP
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Key1() As String
        Get
            Return myKey1
        End Get
        Set(ByVal Value As String)
            myKey1 = Value
        End Set
    End Property
    ''' <summary>
    ''' Key Displayed on the Touch Screen of the MFP
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Key2() As String
        Get
            Return myKey2
        End Get
        Set(ByVal Value As String)
            myKey2 = Value
        End Set
    End Property
    ''' <summary>
    ''' Key Displayed on the Touch Screen of the MFP
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Key3() As String
        Get
            Return myKey3
        End Get
        Set(ByVal Value As String)
            myKey3 = Value
        End Set
    End Property

    ''' <summary>
    ''' Fourth key slot. It defaults to ApplicationKey_Interrupt and is copied and compared like the
    ''' other three.
    ''' </summary>
    Public Property Key4() As String
        Get
            Return myKey4
        End Get
        Set(ByVal Value As String)
            myKey4 = Value
        End Set
    End Property
    ''' <summary>
    ''' This setting means the Applications which grant usage rights to specified Application Key.
    ''' (Individual user setting can not register and refer.)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ApplicationId1() As String
        Get
            Return myApplicationId1
        End Get
        Set(ByVal Value As String)
            myApplicationId1 = Value
        End Set
    End Property
    ''' <summary>
    ''' This setting means the Applications which grant usage rights to specified Application Key.
    ''' (Individual user setting can not register and refer.)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ApplicationId2() As String
        Get
            Return myApplicationId2
        End Get
        Set(ByVal Value As String)
            myApplicationId2 = Value
        End Set
    End Property
    ''' <summary>
    ''' This setting means the Applications which grant usage rights to specified Application Key.
    ''' (Individual user setting can not register and refer.)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ApplicationId3() As String
        Get
            Return myApplicationId3
        End Get
        Set(ByVal Value As String)
            myApplicationId3 = Value
        End Set
    End Property

    ''' <summary>
    ''' Fourth application ID slot. It starts empty and is copied and compared like the other three.
    ''' </summary>
    Public Property ApplicationId4() As String
        Get
            Return myApplicationId4
        End Get
        Set(ByVal Value As String)
            myApplicationId4 = Value
        End Set
    End Property

#End Region

End Class
End Namespace
