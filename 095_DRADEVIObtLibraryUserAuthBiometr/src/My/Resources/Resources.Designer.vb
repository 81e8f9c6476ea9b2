Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("DRADEVIO.bt.Library.UserAuth.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property ITEM_STATUS_IN_CAPTURE() As String
            Get
                Return ResourceManager.GetString("ITEM_STATUS_IN_CAPTURE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ITEM_STATUS_NG_CONNECT_DEVICE() As String
            Get
                Return ResourceManager.GetString("ITEM_STATUS_NG_CONNECT_DEVICE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ITEM_STATUS_NG_START_CAPTURE() As String
            Get
                Return ResourceManager.GetString("ITEM_STATUS_NG_START_CAPTURE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ITEM_STATUS_OK() As String
            Get
                Return ResourceManager.GetString("ITEM_STATUS_OK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ITEM_STATUS_RESTART() As String
            Get
                Return ResourceManager.GetString("ITEM_STATUS_RESTART", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ITEM_STATUS_START() As String
            Get
                Return ResourceManager.GetString("ITEM_STATUS_START", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property JoumonMainForm() As String
            Get
                Return ResourceManager.GetString("JoumonMainForm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property JoumonMainForm_btnCancel() As String
            Get
                Return ResourceManager.GetString("JoumonMainForm_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property JoumonMainForm_btnOK() As String
            Get
                Return ResourceManager.GetString("JoumonMainForm_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property JoumonMainForm_btnStart() As String
            Get
                Return ResourceManager.GetString("JoumonMainForm_btnStart", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property JoumonMainForm_btnStop() As String
            Get
                Return ResourceManager.GetString("JoumonMainForm_btnStop", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property JoumonMainForm_label1() As String
            Get
                Return ResourceManager.GetString("JoumonMainForm_label1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property JoumonMainForm_label2() As String
            Get
                Return ResourceManager.GetString("JoumonMainForm_label2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property JoumonMainForm_label3() As String
            Get
                Return ResourceManager.GetString("JoumonMainForm_label3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property JoumonMainForm_lblResult() As String
            Get
                Return ResourceManager.GetString("JoumonMainForm_lblResult", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property JoumonMainForm_lblResultStatus() As String
            Get
                Return ResourceManager.GetString("JoumonMainForm_lblResultStatus", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property JoumonMainForm_lblUserName_Acs() As String
            Get
                Return ResourceManager.GetString("JoumonMainForm_lblUserName_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property JoumonMainForm_ltvResult() As String
            Get
                Return ResourceManager.GetString("JoumonMainForm_ltvResult", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property JoumonMainForm_txtUserName() As String
            Get
                Return ResourceManager.GetString("JoumonMainForm_txtUserName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RESULT_STATUS_NG_DUPLICATE() As String
            Get
                Return ResourceManager.GetString("RESULT_STATUS_NG_DUPLICATE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RESULT_STATUS_NG_SELECT_TEMPLATE() As String
            Get
                Return ResourceManager.GetString("RESULT_STATUS_NG_SELECT_TEMPLATE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RESULT_STATUS_NOREGIST() As String
            Get
                Return ResourceManager.GetString("RESULT_STATUS_NOREGIST", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RESULT_STATUS_SUCCESS() As String
            Get
                Return ResourceManager.GetString("RESULT_STATUS_SUCCESS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SECURITYLEVEL_1() As String
            Get
                Return ResourceManager.GetString("SECURITYLEVEL_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SECURITYLEVEL_2() As String
            Get
                Return ResourceManager.GetString("SECURITYLEVEL_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SECURITYLEVEL_3() As String
            Get
                Return ResourceManager.GetString("SECURITYLEVEL_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SECURITYLEVEL_4() As String
            Get
                Return ResourceManager.GetString("SECURITYLEVEL_4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SECURITYLEVEL_5() As String
            Get
                Return ResourceManager.GetString("SECURITYLEVEL_5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SECURITYLEVEL_NOTDEFINE() As String
            Get
                Return ResourceManager.GetString("SECURITYLEVEL_NOTDEFINE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property STATUSLIST_COL1() As String
            Get
                Return ResourceManager.GetString("STATUSLIST_COL1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property STATUSLIST_COL2() As String
            Get
                Return ResourceManager.GetString("STATUSLIST_COL2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property STATUSLIST_ROW1() As String
            Get
                Return ResourceManager.GetString("STATUSLIST_ROW1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property STATUSLIST_ROW2() As String
            Get
                Return ResourceManager.GetString("STATUSLIST_ROW2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property STATUSLIST_ROW3() As String
            Get
                Return ResourceManager.GetString("STATUSLIST_ROW3", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
