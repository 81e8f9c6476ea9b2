' Stores four key slots and four application ID strings as one value object, serialised under the
' XML type name ApplicationKey. The public constants name the keys the class knows. The
' constructor fills the four key slots from those constants with Copy, FaxScan, Box and Interrupt,
' and leaves every application ID empty. Copy duplicates all eight strings, and Equals compares
' them slot by slot. The setters accept any text, so a slot may hold a value outside the constant
' list.
Imports System.Xml.Serialization


Namespace AdminSetting.Permanent.Parameter


<XmlType("ApplicationKey")> _
Public Class CApplicationKey

#Region "<<Const>>"
    ''' <summary>
    ''' Each constant's value is the same text as its name after the prefix, so a slot holding "Fax"
    ''' matches ApplicationKey_Fax under Equals.
    ''' </summary>
    Public Const ApplicationKey_Copy As String = "Copy"
    Public Const ApplicationKey_FaxScan As String = "FaxScan"
    Public Const ApplicationKey_Fax As String = "Fax"
    Public Const ApplicationKey_Box As String = "Box"
    Public Const ApplicationKey_ImageDealer As String = "ImageDealer"
    Public Const ApplicationKey_Menu As String = "Menu"
    Public Const ApplicationKey_Browser As String = "Browser"
    Public Const ApplicationKey_OpenApiApplication As String = "OpenApiApplication"
    Public Const ApplicationKey_TenKey As String = "TenKey"
    Public Const ApplicationKey_EnlargeDisplay As String = "EnlargeDisplay"
    Public Const ApplicationKey_Help As String = "Help"
    Public Const ApplicationKey_VoiceGuidance As String = "VoiceGuidance"
    Public Const ApplicationKey_Menu2 As String = "Menu2"
    Public Const ApplicationKey_AccessKey As String = "AccessKey"
    Public Const ApplicationKey_OpenapiAppliAndIws As String = "OpenapiAppliAndIws"
    Public Const ApplicationKey_UbiquitousPrint As String = "UbiquitousPrint"
    Public Const ApplicationKey_Interrupt As String = "Interrupt"
    Public Const ApplicationKey_Preview As String = "Preview"

    Public Const ApplicationKey_SlideMenu As String = "SlideMenu"
    Public Const ApplicationKey_DisplayZoomFunction As String = "DisplayZoomFunction"

#End Region

#Region "<<Variable>>"
    ''' <summary>
    ''' Key slots hold key names as text, and Equals compares them exactly, so the spelling must
    ''' match a constant's value; for example "faxscan" is not ApplicationKey_FaxScan.
    ''' </summary>
    Private myKey1 As String
    Private myKey2 As String
    Private myKey3 As String
    Private myKey4 As String
    ''' <summary>
    ''' Application ID slots start as empty strings rather than Nothing, so Equals can call
    ''' String.Equals on them straight after construction.
    ''' </summary>
    Private myApplicationId1 As String
    Private myApplicationId2 As String
    Private myApplicationId3 As String
    Private myApplicationId4 As String

#End Region

#Region "<<Properties>>"

    Public Property Key1() As String
        Get
            Return Me.myKey1
        End Get
        Set(ByVal value As String)
            Me.myKey1 = value
        End Set
    End Property

    Public Property Key2() As String
        Get
            Return Me.myKey2
        End Get
        Set(ByVal value As String)
            Me.myKey2 = value
        End Set
    End Property

    Public Property Key3() As String
        Get
            Return Me.myKey3
        End Get
        Set(ByVal value As String)
            Me.myKey3 = value
        End Set
    End Property

    Public Property Key4() As String
        Get
            Return Me.myKey4
        End Get
        Set(ByVal value As String)
            Me.myKey4 = value
        End Set
    End Property

    Public Property ApplicationId1() As String
        Get
            Return Me.myApplicationId1
        End Get
        Set(ByVal value As String)
            Me.myApplicationId1 = value
        End Set
    End Property


    Public Property ApplicationId2() As String
        Get
            Return Me.myApplicationId2
        End Get
        Set(ByVal value As String)
            Me.myApplicationId2 = value
        End Set
    End Property


    Public Property ApplicationId3() As String
        Get
            Return Me.myApplicationId3
        End Get
        Set(ByVal value As String)
            Me.myApplicationId3 = value
        End Set
    End Property

    Public Property ApplicationId4() As String
        Get
            Return Me.myApplicationId4
        End Get
        Set(ByVal value As String)
            Me.myApplicationId4 = value
        End Set
    End Property

#End Region

#Region "<<Constructor>>"
    ''' <summary>
    ''' Fills slots 1 to 4 with Copy, FaxScan, Box and Interrupt in that order; a fresh instance
    ''' therefore equals another fresh instance, but not one whose Key2 was set to "Fax".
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

#Region "<<Methods>>"
    ''' <summary>
    ''' All eight members are strings, so assigning them directly gives an independent object:
    ''' strings are immutable, and later setter calls on either side do not affect the other.
    ''' </summary>
    Public Function Copy() As CApplicationKey
        Dim objCopy As New CApplicationKey
        With objCopy
            .Key1 = Me.Key1
            .Key2 = Me.Key2
            .Key3 = Me.Key3
            .Key4 = Me.Key4
            .ApplicationId1 = Me.ApplicationId1
            .ApplicationId2 = Me.ApplicationId2
            .ApplicationId3 = Me.ApplicationId3
            .ApplicationId4 = Me.ApplicationId4
        End With
        Copy = objCopy
    End Function

    ''' <summary>
    ''' Compares the keys first and then the application IDs, stopping at the first mismatch. Each
    ''' comparison is ordinal and case-sensitive, and objInfo must not be Nothing. A member set to
    ''' Nothing on this side throws NullReferenceException.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CApplicationKey) As Boolean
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
        Return True
    End Function
#End Region


#Region "<<Enum>>"

#End Region

End Class
End Namespace
