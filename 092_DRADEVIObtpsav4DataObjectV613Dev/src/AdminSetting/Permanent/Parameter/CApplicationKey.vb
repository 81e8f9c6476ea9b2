' Describes four configurable key slots, each holding a key identifier text and an application id
' text, plus a table of identifier constants that callers can assign. New instances start with the
' slots set to Copy, FaxScan, Box and Interrupt and with empty ids. Copy duplicates all eight
' strings. Equals compares the four keys and then the four ids, stopping at the first mismatch.
' XmlType names the serialized type ApplicationKey.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' ApplicationKey info.
    ''' </summary>
    <XmlType("ApplicationKey")> _
    Public Class CApplicationKey

		''' <summary>
		''' These constants are the recognised key identifiers, but the Key properties accept any
		''' string, so nothing here forces a slot to hold one of them.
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

        ''' <summary>
        ''' XmlSerializer builds objects through the parameterless constructor, so a slot whose
        ''' element is missing from the XML keeps the default given here; changing a default
        ''' therefore changes both new and partly deserialized instances.
        ''' </summary>
        Private myKey1 As String = ApplicationKey_Copy
		Private myKey2 As String = ApplicationKey_FaxScan
		Private myKey3 As String = ApplicationKey_Box
		Private myKey4 As String = ApplicationKey_Interrupt
		''' <summary>
		''' The application ids start as empty strings, so two newly built instances compare equal
		''' on every member.
		''' </summary>
		Private myApplicationId1 As String = ""
		Private myApplicationId2 As String = ""
		Private myApplicationId3 As String = ""
		Private myApplicationId4 As String = ""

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

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Copy all info.
        ''' </summary>
        Public Function Copy() As CApplicationKey
            ' All eight members are immutable strings, so direct assignment gives an independent
            ' copy; a later set on either instance replaces only that instance's field.
            Dim objNewInstance As New CApplicationKey

            With objNewInstance
                .Key1 = Me.Key1
                .Key2 = Me.Key2
                .Key3 = Me.Key3
                .Key4 = Me.Key4

                .ApplicationId1 = Me.ApplicationId1
                .ApplicationId2 = Me.ApplicationId2
                .ApplicationId3 = Me.ApplicationId3
                .ApplicationId4 = Me.ApplicationId4
            End With

            Return objNewInstance
        End Function

        ''' <summary>
        ''' Compare all info.
        ''' </summary>
        Public Shadows Function Equals(ByVal objInfo As CApplicationKey) As Boolean
            ' Keys are checked before ids with ordinal, case-sensitive String.Equals, so "copy"
            ' and "Copy" differ. objInfo and every string field on Me must be non-Nothing, or a
            ' NullReferenceException is raised. Because the method is Shadows, callers working
            ' through Object get reference equality instead.
            With objInfo
                If Not Me.Key1.Equals(.Key1) Then
                    Return False
                End If
                If Not Me.Key2.Equals(.Key2) Then
                    Return False
                End If
                If Not Me.Key3.Equals(.Key3) Then
                    Return False
                End If
                If Not Me.Key4.Equals(.Key4) Then
                    Return False
                End If

                If Not Me.ApplicationId1.Equals(.ApplicationId1) Then
                    Return False
                End If
                If Not Me.ApplicationId2.Equals(.ApplicationId2) Then
                    Return False
                End If
                If Not Me.ApplicationId3.Equals(.ApplicationId3) Then
                    Return False
                End If
                If Not Me.ApplicationId4.Equals(.ApplicationId4) Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class

End Namespace
