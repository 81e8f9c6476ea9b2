' Describes one entry of the panel top menu as thirteen strings: an Index, the SelectFunction
' choice, and members naming an application, a copy setting, a scan and fax setting, a system box,
' program and icon IDs, and Openapi references. The SelectFunction_ constants list the texts
' SelectFunction can be compared with, but no member of the class reads them or checks what is
' stored, so every member is an independent string. Copy and Equals each name all thirteen members
' by hand, so a new member must be added to the fields, the constructor, Copy and Equals together,
' or copies and comparisons will leave it out.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' CPanelTopMenu entries class of Permanent value
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CPanelTopMenu

        ''' <summary>
        ''' Index is text and starts empty, unlike COpenapiAppGroup, whose Index starts at "0";
        ''' CPanelTopMenuList keeps entries by position and never reads this value.
        ''' </summary>
        Private myIndex As String
        ''' <summary>Set/Get Index</summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal value As String)
                Me.myIndex = value
            End Set
        End Property

        ''' <summary>
        ''' Any text is accepted; the constructor's empty string matches none of the constants
        ''' below, not even SelectFunction_None.
        ''' </summary>
        Private mySelectFunction As String
        ''' <summary>Set/Get SelectFunction</summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property SelectFunction() As String
            Get
                Return Me.mySelectFunction
            End Get
            Set(ByVal value As String)
                Me.mySelectFunction = value
            End Set
        End Property

        Private myApplication As String
        ''' <summary>Set/Get Application</summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property Application() As String
            Get
                Return Me.myApplication
            End Get
            Set(ByVal value As String)
                Me.myApplication = value
            End Set
        End Property

        Private myCopySetting As String
        ''' <summary>Set/Get CopySetting</summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property CopySetting() As String
            Get
                Return Me.myCopySetting
            End Get
            Set(ByVal value As String)
                Me.myCopySetting = value
            End Set
        End Property

        Private myScanFax As String
        ''' <summary>Set/Get ScanFax</summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property ScanFax() As String
            Get
                Return Me.myScanFax
            End Get
            Set(ByVal value As String)
                Me.myScanFax = value
            End Set
        End Property

        Private mySystemBox As String
        ''' <summary>Set/Get SystemBox</summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property SystemBox() As String
            Get
                Return Me.mySystemBox
            End Get
            Set(ByVal value As String)
                Me.mySystemBox = value
            End Set
        End Property

        ''' <summary>
        ''' The program and icon ID members hold identifiers as text and are compared character for
        ''' character in Equals, so "01" and "1" count as different.
        ''' </summary>
        Private myCopyProgramId As String
        ''' <summary>Set/Get CopyProgramId</summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property CopyProgramId() As String
            Get
                Return Me.myCopyProgramId
            End Get
            Set(ByVal value As String)
                Me.myCopyProgramId = value
            End Set
        End Property

        Private myCopyProgramIconId As String
        ''' <summary>Set/Get CopyProgramIconId</summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property CopyProgramIconId() As String
            Get
                Return Me.myCopyProgramIconId
            End Get
            Set(ByVal value As String)
                Me.myCopyProgramIconId = value
            End Set
        End Property

        Private myScanFaxProgramId As String
        ''' <summary>Set/Get ScanFaxProgramId</summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property ScanFaxProgramId() As String
            Get
                Return Me.myScanFaxProgramId
            End Get
            Set(ByVal value As String)
                Me.myScanFaxProgramId = value
            End Set
        End Property

        Private myScanFaxProgramIconId As String
        ''' <summary>Set/Get ScanFaxProgramIconId</summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property ScanFaxProgramIconId() As String
            Get
                Return Me.myScanFaxProgramIconId
            End Get
            Set(ByVal value As String)
                Me.myScanFaxProgramIconId = value
            End Set
        End Property

        ''' <summary>
        ''' The three Openapi members are plain strings; nothing in this class ties them to entries
        ''' of COpenapiAppList or COpenapiAppGroupList.
        ''' </summary>
        Private myOpenapiAppliName As String
        ''' <summary>Set/Get OpenapiAppliName</summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property OpenapiAppliName() As String
            Get
                Return Me.myOpenapiAppliName
            End Get
            Set(ByVal value As String)
                Me.myOpenapiAppliName = value
            End Set
        End Property

        Private myOpenapiAppliListIconId As String
        ''' <summary>Set/Get OpenapiAppliListIconId</summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property OpenapiAppliListIconId() As String
            Get
                Return Me.myOpenapiAppliListIconId
            End Get
            Set(ByVal value As String)
                Me.myOpenapiAppliListIconId = value
            End Set
        End Property

        Private myOpenapiAppGroupId As String
        ''' <summary>Set/Get OpenapiAppGroupId</summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property OpenapiAppGroupId() As String
            Get
                Return Me.myOpenapiAppGroupId
            End Get
            Set(ByVal value As String)
                Me.myOpenapiAppGroupId = value
            End Set
        End Property

        ''' <summary>
        ''' Ten constants give the texts for SelectFunction; comparisons against them must match
        ''' letter case exactly, since String.Equals is ordinal.
        ''' </summary>
        Public Const SelectFunction_ApplicationFunction As String = "ApplicationFunction"
        Public Const SelectFunction_CopyFunction As String = "CopyFunction"
        Public Const SelectFunction_ScanFaxFunction As String = "ScanFaxFunction"
        Public Const SelectFunction_SystemBox As String = "SystemBox"
        Public Const SelectFunction_CopySettingMemory As String = "CopySettingMemory"
        Public Const SelectFunction_ScanFaxSettingMemory As String = "ScanFaxSettingMemory"
        Public Const SelectFunction_OpenapiAppli As String = "OpenapiAppli"
        Public Const SelectFunction_OpenapiAppliList As String = "OpenapiAppliList"
        Public Const SelectFunction_OpenapiAppGroupt As String = "OpenapiAppGroup"
        Public Const SelectFunction_None As String = "None"

        ''' <summary>
        ''' constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' All thirteen members start empty rather than Nothing, which Equals needs because it
            ' calls String.Equals on this object's members; a member set to Nothing later makes
            ' Equals throw when it reaches that member.
            Me.myIndex = ""
            Me.mySelectFunction = ""
            Me.myApplication = ""
            Me.myCopySetting = ""
            Me.myScanFax = ""
            Me.mySystemBox = ""
            Me.myCopyProgramId = ""
            Me.myCopyProgramIconId = ""
            Me.myScanFaxProgramId = ""
            Me.myScanFaxProgramIconId = ""
            Me.myOpenapiAppliName = ""
            Me.myOpenapiAppliListIconId = ""
            Me.myOpenapiAppGroupId = ""
        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns>CPanelTopMenu</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPanelTopMenu
            ' The new object starts from the constructor's empty strings and each member is then
            ' overwritten, so a member left out here would silently keep the empty default instead
            ' of this object's value.
            Dim obj As New CPanelTopMenu
            With obj
                .Index = Me.Index
                .SelectFunction = Me.SelectFunction
                .Application = Me.Application
                .CopySetting = Me.CopySetting
                .ScanFax = Me.ScanFax
                .SystemBox = Me.SystemBox
                .CopyProgramId = Me.CopyProgramId
                .CopyProgramIconId = Me.CopyProgramIconId
                .ScanFaxProgramId = Me.ScanFaxProgramId
                .ScanFaxProgramIconId = Me.ScanFaxProgramIconId
                .OpenapiAppliName = Me.OpenapiAppliName
                .OpenapiAppliListIconId = Me.OpenapiAppliListIconId
                .OpenapiAppGroupId = Me.OpenapiAppGroupId
            End With
            Return obj
        End Function

        ''' <summary>
        ''' compare
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPanelTopMenu) As Boolean
            With objInfo
                ' The members are checked in declaration order and the first difference ends the
                ' check; objInfo must not be Nothing. For example, two entries differing only in
                ' OpenapiAppGroupId pass twelve checks and return False at the last one.
                If Me.Index.Equals(.Index) = False Then
                    Return False
                End If
                If Me.SelectFunction.Equals(.SelectFunction) = False Then
                    Return False
                End If
                If Me.Application.Equals(.Application) = False Then
                    Return False
                End If
                If Me.CopySetting.Equals(.CopySetting) = False Then
                    Return False
                End If
                If Me.ScanFax.Equals(.ScanFax) = False Then
                    Return False
                End If
                If Me.SystemBox.Equals(.SystemBox) = False Then
                    Return False
                End If
                If Me.CopyProgramId.Equals(.CopyProgramId) = False Then
                    Return False
                End If
                If Me.CopyProgramIconId.Equals(.CopyProgramIconId) = False Then
                    Return False
                End If
                If Me.ScanFaxProgramId.Equals(.ScanFaxProgramId) = False Then
                    Return False
                End If
                If Me.ScanFaxProgramIconId.Equals(.ScanFaxProgramIconId) = False Then
                    Return False
                End If
                If Me.OpenapiAppliName.Equals(.OpenapiAppliName) = False Then
                    Return False
                End If
                If Me.OpenapiAppliListIconId.Equals(.OpenapiAppliListIconId) = False Then
                    Return False
                End If
                If Me.OpenapiAppGroupId.Equals(.OpenapiAppGroupId) = False Then
                    Return False
                End If
            End With
            ' Reached only when all thirteen strings match exactly, so two freshly built entries
            ' compare equal.
            Return True
        End Function
    End Class
End Namespace
