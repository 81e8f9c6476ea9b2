Option Strict On
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
  ''' <summary>
  ''' XmlType fixes the serialized type name as ApplicationKey, independent of the class name.
  ''' </summary>
  <XmlType(TypeName:="ApplicationKey")> _
  Public Class CApplicationKey

    ''' <summary>
    ''' These constants name the known key values. Key1 to Key3 accept any text, so values outside
    ''' this list are stored and compared exactly as given.
    ''' </summary>
    Public Const ApplicationKey_Copy As String = "Copy"      ''Console application button turn on/off on user interface
    Public Const ApplicationKey_FaxScan As String = "FaxScan"      ''Console application button turn on/off on user interface
    Public Const ApplicationKey_Box As String = "Box"      ''Console application button turn on/off on user interface
    Public Const ApplicationKey_ImageDealer As String = "ImageDealer"      ''Console application button turn on/off on user interface
    Public Const ApplicationKey_Menu As String = "Menu"      ''Console application button turn on/off on user interface
    Public Const ApplicationKey_Browser As String = "Browser"      'Console application button turn on/off on user interface
    Public Const ApplicationKey_OpenApiApplication As String = "OpenApiApplication"      'Console application button turn on/off on user interface
    Public Const ApplicationKey_TenKey As String = "TenKey"      ''Console application button turn on/off on user interface
    Public Const ApplicationKey_EnlargeDisplay As String = "EnlargeDisplay"      'Console application button turn on/off on user interface
    Public Const ApplicationKey_Help As String = "Help"      ''Console application button turn on/off on user interface   Ver1.1
    Public Const ApplicationKey_VoiceGuidance As String = "VoiceGuidance"
    Public Const ApplicationKey_Menu2 As String = "Menu2"      ''Console application button turn on/off on user interface
    Public Const ApplicationKey_AccessKey As String = "AccessKey"      ''Console application button turn on/off on user interface
    Public Const ApplicationKey_OpenapiAppliAndIws As String = "OpenapiAppliAndIws"      ''Console application button turn on/off on user interface

    ''' <summary>
    ''' By default the first three keys are Copy, FaxScan and Box, and none of them has an
    ''' application ID.
    ''' </summary>
    Private myKey1 As String = ApplicationKey_Copy
    Private myKey2 As String = ApplicationKey_FaxScan
    Private myKey3 As String = ApplicationKey_Box
    ''' <summary>
    ''' ApplicationIdN goes with KeyN only by its number. Nothing ties the two together, so changing
    ''' a key leaves its ID untouched.
    ''' </summary>
    Private myApplicationId1 As String = ""
    Private myApplicationId2 As String = ""
    Private myApplicationId3 As String = ""

    ''' <summary>
    ''' The application key of LCD (1st key)
    ''' </summary>
    ''' <remarks>[ID: ]</remarks>
    Public Property Key1() As String
      Get
        Return myKey1
      End Get
      Set(ByVal Value As String)
        myKey1 = Value
      End Set
    End Property
    ''' <summary>
    ''' The application key of LCD (2nd key)
    ''' </summary>
    ''' <remarks>[ID: ]</remarks>
    Public Property Key2() As String
      Get
        Return myKey2
      End Get
      Set(ByVal Value As String)
        myKey2 = Value
      End Set
    End Property
    ''' <summary>
    ''' The application key of LCD (3rd key)
    ''' </summary>
    ''' <remarks>[ID: ]</remarks>
    Public Property Key3() As String
      Get
        Return myKey3
      End Get
      Set(ByVal Value As String)
        myKey3 = Value
      End Set
    End Property

    ''' <summary>
    ''' The applicationId of LCD (1st key)
    ''' </summary>
    ''' <remarks>[ID: ]</remarks>
    Public Property ApplicationId1() As String
      Get
        Return myApplicationId1
      End Get
      Set(ByVal Value As String)
        myApplicationId1 = Value
      End Set
    End Property
    ''' <summary>
    ''' The applicationId of LCD (2nd key)
    ''' </summary>
    ''' <remarks>[ID: ]</remarks>
    Public Property ApplicationId2() As String
      Get
        Return myApplicationId2
      End Get
      Set(ByVal Value As String)
        myApplicationId2 = Value
      End Set
    End Property
    ''' <summary>
    ''' The applicationId of LCD (3rd key)
    ''' </summary>
    ''' <remarks>[ID: ]</remarks>
    Public Property ApplicationId3() As String
      Get
        Return myApplicationId3
      End Get
      Set(ByVal Value As String)
        myApplicationId3 = Value
      End Set
    End Property

    Public Sub New()
      MyBase.New()
    End Sub

    ''' <summary>
    ''' Every member is a string, so assigning field by field gives an object that shares nothing
    ''' mutable with this one.
    ''' </summary>
    Public Function Copy() As CApplicationKey
      Dim objInfo As New CApplicationKey
      With objInfo
        .Key1 = Me.Key1
        .Key2 = Me.Key2
        .Key3 = Me.Key3
        .ApplicationId1 = Me.ApplicationId1
        .ApplicationId2 = Me.ApplicationId2
        .ApplicationId3 = Me.ApplicationId3
      End With
      Return objInfo
    End Function

    ''' <summary>
    ''' This is an overload, not an override. objInfo and all six strings must be non-Nothing.
    ''' Comparison is ordinal and case-sensitive, so "copy" does not match ApplicationKey_Copy.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CApplicationKey) As Boolean
      With objInfo
        If Not (Me.Key1.Equals(.Key1)) Then
          Return False
        End If
        If Not (Me.Key2.Equals(.Key2)) Then
          Return False
        End If
        If Not (Me.Key3.Equals(.Key3)) Then
          Return False
        End If
        If Not (Me.ApplicationId1.Equals(.ApplicationId1)) Then
          Return False
        End If
        If Not (Me.ApplicationId2.Equals(.ApplicationId2)) Then
          Return False
        End If
        If Not (Me.ApplicationId3.Equals(.ApplicationId3)) Then
          Return False
        End If
      End With

      Return True
    End Function
  End Class
End Namespace
