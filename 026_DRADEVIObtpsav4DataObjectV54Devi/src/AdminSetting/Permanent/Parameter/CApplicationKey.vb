' Stores three key slots, each holding one of the ApplicationKey_ values as text, and three
' application id strings. The constants list the key values the class knows, and the defaults fill
' the slots with Copy, FaxScan and Box. The setters store any string without checking it against
' the list. XmlSerializer names the type ApplicationKey. Copy assigns all six strings to a new
' instance, and Equals compares them in slot order, returning False at the first difference.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    <XmlType("ApplicationKey")> _
    Public Class CApplicationKey
#Region "Const"
        ''' <summary>
        ''' Each constant's value is the same as its suffix; for example, ApplicationKey_Menu2 is
        ''' "Menu2". Comparisons against these constants are case-sensitive, so "menu2" would not
        ''' match.
        ''' </summary>
        Public Const ApplicationKey_Copy As String = "Copy"

        Public Const ApplicationKey_FaxScan As String = "FaxScan"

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

#End Region

#Region "Member Varaiable"
        ''' <summary>
        ''' Default slot contents. A fresh instance therefore equals another fresh instance, and any
        ''' instance whose keys were changed away from Copy, FaxScan and Box compares unequal to it.
        ''' </summary>
        Private myKey1 As String = ApplicationKey_Copy
        Private myKey2 As String = ApplicationKey_FaxScan
        Private myKey3 As String = ApplicationKey_Box
        ''' <summary>
        ''' Ids default to "" rather than Nothing, so Equals can call String.Equals on them without
        ''' a null check.
        ''' </summary>
        Private myApplicationId1 As String = ""
        Private myApplicationId2 As String = ""
        Private myApplicationId3 As String = ""
#End Region

#Region "Property"
        '----------------------------------------------------------------------------------------------------
        '　機能：Key1
        '----------------------------------------------------------------------------------------------------
        Public Property Key1() As String
            Get
                Return myKey1
            End Get
            Set(ByVal Value As String)
                Me.myKey1 = Value
            End Set
        End Property

        '----------------------------------------------------------------------------------------------------
        '　機能：Key2
        '----------------------------------------------------------------------------------------------------
        Public Property Key2() As String
            Get
                Return Me.myKey2
            End Get
            Set(ByVal Value As String)
                Me.myKey2 = Value
            End Set
        End Property

        '----------------------------------------------------------------------------------------------------
        '　機能：Key3
        '----------------------------------------------------------------------------------------------------
        Public Property Key3() As String
            Get
                Return Me.myKey3
            End Get
            Set(ByVal Value As String)
                Me.myKey3 = Value
            End Set
        End Property

        '----------------------------------------------------------------------------------------------------
        '　機能：ApplicationId1
        '----------------------------------------------------------------------------------------------------
        Public Property ApplicationId1() As String
            Get
                Return Me.myApplicationId1
            End Get
            Set(ByVal Value As String)
                Me.myApplicationId1 = Value
            End Set
        End Property

        '----------------------------------------------------------------------------------------------------
        '　機能：ApplicationId2
        '----------------------------------------------------------------------------------------------------
        Public Property ApplicationId2() As String
            Get
                Return Me.myApplicationId2
            End Get
            Set(ByVal Value As String)
                Me.myApplicationId2 = Value
            End Set
        End Property

        '----------------------------------------------------------------------------------------------------
        '　機能：ApplicationId3
        '----------------------------------------------------------------------------------------------------
        Public Property ApplicationId3() As String
            Get
                Return Me.myApplicationId3
            End Get
            Set(ByVal Value As String)
                Me.myApplicationId3 = Value
            End Set
        End Property
#End Region

#Region "IClone"
        '----------------------------------------------------------------------------------------------------
        '　機能：Copy
        '----------------------------------------------------------------------------------------------------
        Public Function Copy() As CApplicationKey
            Dim dest As New CApplicationKey

            ' All members are strings, so this is a complete copy with no child objects to
            ' duplicate.
            With dest
                .Key1 = Me.Key1
                .Key2 = Me.Key2
                .Key3 = Me.Key3
                .ApplicationId1 = Me.ApplicationId1
                .ApplicationId2 = Me.ApplicationId2
                .ApplicationId3 = Me.ApplicationId3
            End With

            Return dest
        End Function

        '----------------------------------------------------------------------------------------------------
        '　機能：Equals
        '----------------------------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CApplicationKey) As Boolean
            ' objInfo and all six strings on this instance must not be Nothing, while a Nothing
            ' string on objInfo's side only makes that check return False. For example, Key1
            ' "Copy" against "Copy" passes, then Key2 "FaxScan" against "Box" returns False
            ' without looking at Key3 or the ids.
            With objInfo
                If Me.Key1.Equals(.Key1) = False Then
                    Return False
                End If
                If Me.Key2.Equals(.Key2) = False Then
                    Return False
                End If
                If Me.Key3.Equals(.Key3) = False Then
                    Return False
                End If
                If Me.ApplicationId1.Equals(.ApplicationId1) = False Then
                    Return False
                End If
                If Me.ApplicationId2.Equals(.ApplicationId2) = False Then
                    Return False
                End If
                If Me.ApplicationId3.Equals(.ApplicationId3) = False Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

    End Class
End Namespace
