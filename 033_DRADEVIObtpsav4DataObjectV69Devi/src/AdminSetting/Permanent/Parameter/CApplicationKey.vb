' Holds four key-slot names and four matching application id strings as one XML-serializable
' settings object, with a value copy and a field-by-field comparison. The slots start as Copy,
' FaxScan, Box and Interrupt, and the ids start empty. The public constants list the names a slot
' may carry, but the setters accept any string. Copy assigns all eight strings into a fresh
' instance, and Equals compares the same eight in the same order, stopping at the first mismatch.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Base.XMLSerialize

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' XmlType makes the serialized type name ApplicationKey instead of the class name.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="ApplicationKey")> _
    Public Class CApplicationKey
        ''' <summary>
        ''' Each key default equals one of the constants below (ApplicationKey_Copy, _FaxScan, _Box,
        ''' _Interrupt), so a newly constructed object already carries those four names.
        ''' </summary>
        Private myKey1 As String = "Copy"
        Private myKey2 As String = "FaxScan"
        Private myKey3 As String = "Box"
        Private myKey4 As String = "Interrupt"
        ''' <summary>
        ''' The ids start empty rather than Nothing, so Equals can call .Equals on them unless a
        ''' caller later sets one to Nothing.
        ''' </summary>
        Private myApplicationId1 As String = ""
        Private myApplicationId2 As String = ""
        Private myApplicationId3 As String = ""
        Private myApplicationId4 As String = ""

        ''' <summary>
        ''' These are the known key names. Nothing in this class checks a slot against them, so they
        ''' exist for callers that assign or compare slot values.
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

        Public Property Key1() As String
            Get
                Return myKey1
            End Get
            Set(ByVal value As String)
                myKey1 = value
            End Set
        End Property

        Public Property Key2() As String
            Get
                Return myKey2
            End Get
            Set(ByVal value As String)
                myKey2 = value
            End Set
        End Property

        Public Property Key3() As String
            Get
                Return myKey3
            End Get
            Set(ByVal value As String)
                myKey3 = value
            End Set
        End Property

        Public Property Key4() As String
            Get
                Return myKey4
            End Get
            Set(ByVal value As String)
                myKey4 = value
            End Set
        End Property

        Public Property ApplicationId1() As String
            Get
                Return myApplicationId1
            End Get
            Set(ByVal value As String)
                myApplicationId1 = value
            End Set
        End Property

        Public Property ApplicationId2() As String
            Get
                Return myApplicationId2
            End Get
            Set(ByVal value As String)
                myApplicationId2 = value
            End Set
        End Property

        Public Property ApplicationId3() As String
            Get
                Return myApplicationId3
            End Get
            Set(ByVal value As String)
                myApplicationId3 = value
            End Set
        End Property

        Public Property ApplicationId4() As String
            Get
                Return myApplicationId4
            End Get
            Set(ByVal value As String)
                myApplicationId4 = value
            End Set
        End Property

        ''' <summary>
        ''' Strings are immutable, so assigning the eight properties is enough for a copy that
        ''' shares no mutable state; a later setter call on either object leaves the other
        ''' unchanged.
        ''' </summary>
        Public Function Copy() As CApplicationKey
            Dim objApplicationKey As New CApplicationKey

            With objApplicationKey
                .Key1 = Key1
                .Key2 = Key2
                .Key3 = Key3
                .Key4 = Key4
                .ApplicationId1 = ApplicationId1
                .ApplicationId2 = ApplicationId2
                .ApplicationId3 = ApplicationId3
                .ApplicationId4 = ApplicationId4
            End With

            Return objApplicationKey
        End Function

        ''' <summary>
        ''' This overloads rather than overrides Object.Equals, so it runs only when the argument is
        ''' statically typed CApplicationKey. Matching is ordinal and case-sensitive: Key1 "Copy"
        ''' against "copy" returns False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CApplicationKey) As Boolean
            ' objInfo must not be Nothing, and none of this instance's eight strings may be
            ' Nothing, or the call throws NullReferenceException. A Nothing on the objInfo side
            ' simply compares unequal.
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
                If Me.Key4.Equals(.Key4) = False Then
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
                If Me.ApplicationId4.Equals(.ApplicationId4) = False Then
                    Return False
                End If
            End With

            ' Reached only when all eight strings matched.
            Return True
        End Function
    End Class
End Namespace
