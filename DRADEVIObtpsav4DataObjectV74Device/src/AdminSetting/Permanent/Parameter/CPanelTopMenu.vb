Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Holds one control-panel top menu entry. Every member is a string with default "". No setter
    ''' checks the value against the SelectFunction_ constants.
    ''' </summary>
    Public Class CPanelTopMenu

#Region "Constant"
        ''' <summary>SelectFunction: Convenience Function</summary>
        Public Const SelectFunction_ApplicationFunction As String = "ApplicationFunction"
        ''' <summary>SelectFunction: Copy Function</summary>
        Public Const SelectFunction_CopyFunction As String = "CopyFunction"
        ''' <summary>SelectFunction: Scan/Fax Function</summary>
        Public Const SelectFunction_ScanFaxFunction As String = "ScanFaxFunction"
        ''' <summary>SelectFunction: System Box</summary>
        Public Const SelectFunction_SystemBox As String = "SystemBox"
        ''' <summary>SelectFunction: Copy Setting Memory</summary>
        Public Const SelectFunction_CopySettingMemory As String = "CopySettingMemory"
        ''' <summary>SelectFunction: Scan/Fax Setting Memory</summary>
        Public Const SelectFunction_ScanFaxSettingMemory As String = "ScanFaxSettingMemory"
        ''' <summary>SelectFunction: Application</summary>
        Public Const SelectFunction_OpenapiAppli As String = "OpenapiAppli"
        ''' <summary>SelectFunction: Application List</summary>
        Public Const SelectFunction_OpenapiAppliList As String = "OpenapiAppliList"
        ''' <summary>SelectFunction: Application Group</summary>
        Public Const SelectFunction_OpenapiAppGroupt As String = "OpenapiAppGroup"
        ''' <summary>SelectFunction: None</summary>
        Public Const SelectFunction_None As String = "None"
#End Region

#Region "Member"
        ''' <summary>Index</summary>
        Private myIndex As String = ""
        ''' <summary>Select Function</summary>
        Private mySelectFunction As String = ""
        ''' <summary>Application</summary>
        Private myApplication As String = ""
        ''' <summary>Copy Setting</summary>
        Private myCopySetting As String = ""
        ''' <summary>Scan/Fax</summary>
        Private myScanFax As String = ""
        ''' <summary>System Box</summary>
        Private mySystemBox As String = ""
        ''' <summary>Copy program ID</summary>
        Private myCopyProgramId As String = ""
        ''' <summary>Copy program icon ID</summary>
        Private myCopyProgramIconId As String = ""
        ''' <summary>Scan/Fax program ID</summary>
        Private myScanFaxProgramId As String = ""
        ''' <summary>Scan/Fax program icon ID</summary>
        Private myScanFaxProgramIconId As String = ""
        ''' <summary>A name of openapi application registration.</summary>
        Private myOpenapiAppliName As String = ""
        ''' <summary>The index of openapi application registration.</summary>
        Private myOpenapiAppliListIconId As String = ""
        ''' <summary>The index of openapi application group registration.</summary>
        Private myOpenapiAppGroupId As String = ""
#End Region

#Region "Property Set/Get Area"
        ''' <summary>Index</summary>
        Public Property Index() As String
            Get
                ' Index is held as text, so ordering or comparison by Index is textual: "10" is
                ' not equal to "010".
                Return Me.myIndex
            End Get
            Set(ByVal Value As String)
                Me.myIndex = Value
            End Set
        End Property

        ''' <summary>Select Function</summary>
        Public Property SelectFunction() As String
            Get
                ' The default "" matches none of the SelectFunction_ constants, not even
                ' SelectFunction_None ("None").
                Return Me.mySelectFunction
            End Get
            Set(ByVal Value As String)
                Me.mySelectFunction = Value
            End Set
        End Property
        ''' <summary>Application</summary>
        Public Property Application() As String
            Get
                Return Me.myApplication
            End Get
            Set(ByVal Value As String)
                Me.myApplication = Value
            End Set
        End Property

        ''' <summary>Copy Setting</summary>
        Public Property CopySetting() As String
            Get
                Return Me.myCopySetting
            End Get
            Set(ByVal Value As String)
                Me.myCopySetting = Value
            End Set
        End Property

        ''' <summary>Scan/Fax</summary>
        Public Property ScanFax() As String
            Get
                Return Me.myScanFax
            End Get
            Set(ByVal Value As String)
                Me.myScanFax = Value
            End Set
        End Property

        ''' <summary>System Box</summary>
        Public Property SystemBox() As String
            Get
                Return Me.mySystemBox
            End Get
            Set(ByVal Value As String)
                Me.mySystemBox = Value
            End Set
        End Property

        ''' <summary>Copy program ID</summary>
        Public Property CopyProgramId() As String
            Get
                Return Me.myCopyProgramId
            End Get
            Set(ByVal Value As String)
                Me.myCopyProgramId = Value
            End Set
        End Property

        ''' <summary>Copy program icon ID</summary>
        Public Property CopyProgramIconId() As String
            Get
                Return Me.myCopyProgramIconId
            End Get
            Set(ByVal Value As String)
                Me.myCopyProgramIconId = Value
            End Set
        End Property

        ''' <summary>Scan/Fax program ID</summary>
        Public Property ScanFaxProgramId() As String
            Get
                Return Me.myScanFaxProgramId
            End Get
            Set(ByVal Value As String)
                Me.myScanFaxProgramId = Value
            End Set
        End Property

        ''' <summary>Scan/Fax program icon ID</summary>
        Public Property ScanFaxProgramIconId() As String
            Get
                Return Me.myScanFaxProgramIconId
            End Get
            Set(ByVal Value As String)
                Me.myScanFaxProgramIconId = Value
            End Set
        End Property

        ''' <summary>return or set an openapi application registration name.</summary>
        Public Property OpenapiAppliName() As String
            Get
                Return Me.myOpenapiAppliName
            End Get
            Set(ByVal Value As String)
                Me.myOpenapiAppliName = Value
            End Set
        End Property

        ''' <summary>Return or set an openapi application registration app list icon id.</summary>
        Public Property OpenapiAppliListIconId() As String
            Get
                ' OpenapiAppliListIconId is held as text and not checked against any application
                ' list.
                Return Me.myOpenapiAppliListIconId
            End Get
            Set(ByVal Value As String)
                Me.myOpenapiAppliListIconId = Value
            End Set
        End Property

        ''' <summary>Return or set an index of openapi application group registration.</summary>
        Public Property OpenapiAppGroupId() As String
            Get
                ' OpenapiAppGroupId is held as text and not checked against any group's Index.
                Return Me.myOpenapiAppGroupId
            End Get
            Set(ByVal Value As String)
                Me.myOpenapiAppGroupId = Value
            End Set
        End Property
#End Region

#Region "Constructor and Destructor"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Constructor of CPanelTopMenu class.</summary>
        ''' -----------------------------------------------------------------------------
        Public Sub New()

        End Sub
#End Region

#Region "Method"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Create copy of instance.</summary>
        ''' <returns>
        '''     Copy of instance.</returns>
        ''' -----------------------------------------------------------------------------
        Public Function Copy() As CPanelTopMenu
            ' All thirteen members are strings, so direct assignment copies them fully, including
            ' Application, CopySetting and OpenapiAppliName.
            Dim wkInstance As New CPanelTopMenu
            With wkInstance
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
            Return (wkInstance)
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Compare self and input value.</summary>
        ''' <param name="objInfo">
        '''     Target to compare.</param>
        ''' <returns>
        '''     Result of Compare. Same data: True, Other: False</returns>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CPanelTopMenu) As Boolean
            ' All thirteen members are compared. objInfo must not be Nothing.
            With objInfo
                ' Every comparison is ordinal and case-sensitive. A member that is Nothing on this
                ' side throws NullReferenceException.
                If (Me.Index.Equals(.Index) = False) Then
                    Return (False)
                End If
                If (Me.SelectFunction.Equals(.SelectFunction) = False) Then
                    Return (False)
                End If
                If (Me.Application.Equals(.Application) = False) Then
                    Return (False)
                End If
                If (Me.CopySetting.Equals(.CopySetting) = False) Then
                    Return (False)
                End If
                If (Me.OpenapiAppliName.Equals(.OpenapiAppliName) = False) Then
                    Return (False)
                End If
                If (Me.ScanFax.Equals(.ScanFax) = False) Then
                    Return (False)
                End If
                If (Me.SystemBox.Equals(.SystemBox) = False) Then
                    Return (False)
                End If
                If (Me.CopyProgramId.Equals(.CopyProgramId) = False) Then
                    Return (False)
                End If
                If (Me.CopyProgramIconId.Equals(.CopyProgramIconId) = False) Then
                    Return (False)
                End If
                If (Me.ScanFaxProgramId.Equals(.ScanFaxProgramId) = False) Then
                    Return (False)
                End If
                If (Me.ScanFaxProgramIconId.Equals(.ScanFaxProgramIconId) = False) Then
                    Return (False)
                End If
                If (Me.OpenapiAppliListIconId.Equals(.OpenapiAppliListIconId) = False) Then
                    Return (False)
                End If
                If (Me.OpenapiAppGroupId.Equals(.OpenapiAppGroupId) = False) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function
#End Region

    End Class

End Namespace
