Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' One entry of the control-panel home-screen menu. Every field is text so it round-trips
    ''' through XML unchanged, and none of them is validated here.
    ''' </summary>
    Public Class CPanelTopMenu

#Region "Variable"
        Private myIndex As String
        Private mySelectFunction As String
        Private myApplication As String
        Private myCopySetting As String
        Private myScanFax As String
        Private mySystemBox As String
        Private myCopyProgramId As String
        Private myCopyProgramIconId As String
        Private myScanFaxProgramId As String
        Private myScanFaxProgramIconId As String
        Private myOpenapiAppliName As String
        Private myOpenapiAppliListIconId As String
        Private myOpenapiAppGroupId As String
        ''' <summary>
        ''' SelectFunction is meant to hold one of these strings. The constant's value, not its
        ''' name, is what reaches the XML, and String.Equals compares it ordinally and
        ''' case-sensitively, so changing a value changes what compares equal.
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
#End Region

#Region "Property"
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        Public Property SelectFunction() As String
            Get
                Return mySelectFunction
            End Get
            Set(ByVal value As String)
                mySelectFunction = value
            End Set
        End Property

        Public Property Application() As String
            Get
                Return myApplication
            End Get
            Set(ByVal value As String)
                myApplication = value
            End Set
        End Property

        Public Property CopySetting() As String
            Get
                Return myCopySetting
            End Get
            Set(ByVal value As String)
                myCopySetting = value
            End Set
        End Property

        Public Property ScanFax() As String
            Get
                Return myScanFax
            End Get
            Set(ByVal value As String)
                myScanFax = value
            End Set
        End Property

        Public Property SystemBox() As String
            Get
                Return mySystemBox
            End Get
            Set(ByVal value As String)
                mySystemBox = value
            End Set
        End Property

        Public Property CopyProgramId() As String
            Get
                Return myCopyProgramId
            End Get
            Set(ByVal value As String)
                myCopyProgramId = value
            End Set
        End Property

        Public Property CopyProgramIconId() As String
            Get
                Return myCopyProgramIconId
            End Get
            Set(ByVal value As String)
                myCopyProgramIconId = value
            End Set
        End Property

        Public Property ScanFaxProgramId() As String
            Get
                Return myScanFaxProgramId
            End Get
            Set(ByVal value As String)
                myScanFaxProgramId = value
            End Set
        End Property

        Public Property ScanFaxProgramIconId() As String
            Get
                Return myScanFaxProgramIconId
            End Get
            Set(ByVal value As String)
                myScanFaxProgramIconId = value
            End Set
        End Property

        Public Property OpenapiAppliName() As String
            Get
                Return myOpenapiAppliName
            End Get
            Set(ByVal value As String)
                myOpenapiAppliName = value
            End Set
        End Property

        Public Property OpenapiAppliListIconId() As String
            Get
                Return myOpenapiAppliListIconId
            End Get
            Set(ByVal value As String)
                myOpenapiAppliListIconId = value
            End Set
        End Property

        Public Property OpenapiAppGroupId() As String
            Get
                Return myOpenapiAppGroupId
            End Get
            Set(ByVal value As String)
                myOpenapiAppGroupId = value
            End Set
        End Property
#End Region

#Region "Initialize"
        ''' <summary>
        ''' Each field starts as "" rather than Nothing because Equals calls String.Equals on Me's
        ''' fields without a null check. A field later set to Nothing makes Equals throw
        ''' NullReferenceException.
        ''' </summary>
        Public Sub New()
            myIndex = ""
            mySelectFunction = ""
            myApplication = ""
            myCopySetting = ""
            myScanFax = ""
            mySystemBox = ""
            myCopyProgramId = ""
            myCopyProgramIconId = ""
            myScanFaxProgramId = ""
            myScanFaxProgramIconId = ""
            myOpenapiAppliName = ""
            myOpenapiAppliListIconId = ""
            myOpenapiAppGroupId = ""
        End Sub
#End Region

#Region "Method"
        ''' <summary>
        ''' Strings are immutable, so copying the references gives a fully independent copy; editing
        ''' the result never changes this entry.
        ''' </summary>
        Public Function Copy() As CPanelTopMenu
            Dim obNew As New CPanelTopMenu
            With obNew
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
            Return obNew
        End Function

        ''' <summary>
        ''' This is an overload for CPanelTopMenu and does not override Object.Equals. objInfo must
        ''' not be Nothing, because the first check dereferences it. Comparison is ordinal and
        ''' case-sensitive, so "None" and "none" differ.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPanelTopMenu) As Boolean
            With objInfo
                ' The first mismatching field returns False and the rest are not read.
                If Not Me.Index.Equals(.Index) Then Return False
                If Not Me.SelectFunction.Equals(.SelectFunction) Then Return False
                If Not Me.Application.Equals(.Application) Then Return False
                If Not Me.CopySetting.Equals(.CopySetting) Then Return False
                If Not Me.ScanFax.Equals(.ScanFax) Then Return False
                If Not Me.SystemBox.Equals(.SystemBox) Then Return False
                If Not Me.CopyProgramId.Equals(.CopyProgramId) Then Return False
                If Not Me.CopyProgramIconId.Equals(.CopyProgramIconId) Then Return False
                If Not Me.ScanFaxProgramId.Equals(.ScanFaxProgramId) Then Return False
                If Not Me.ScanFaxProgramIconId.Equals(.ScanFaxProgramIconId) Then Return False
                If Not Me.OpenapiAppliName.Equals(.OpenapiAppliName) Then Return False
                If Not Me.OpenapiAppliListIconId.Equals(.OpenapiAppliListIconId) Then Return False
                If Not Me.OpenapiAppGroupId.Equals(.OpenapiAppGroupId) Then Return False
            End With
            ' Reached only when every compared field matched.
            Return True
        End Function
#End Region

    End Class

End Namespace
