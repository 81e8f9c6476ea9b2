' Fills Windows Forms text, tooltips, menu captions and list view column headers from the resource
' base name "Resource" in this assembly, and builds lookup keys for other callers. SetResource
' starts at a form or user control and uses its full type name as the root of every key. It walks
' the control tree recursively, passing each control to GetResource(Control, String),
' setResourceToolTip or setResourceListView. Every lookup ends in GetResource(String), which tries
' the UI culture captured at type load and then en-US, and returns the key prefixed with "_" when
' both give nothing. The type-name lists filled by the static constructor decide which controls
' get text and which get tooltips.
Option Strict On
Option Explicit On
Imports System
Imports System.Resources
Imports System.Reflection
Imports System.Globalization
Imports System.Text

Namespace Logger
    Public Class CResourceUtility
        Private Shared guiclassNames As ArrayList
        ''' <summary>
        ''' Every GetString call below goes through this one shared manager, which looks up the base
        ''' name "Resource" in the assembly that holds this class.
        ''' </summary>
        Private Shared myResourceManager As ResourceManager = New ResourceManager("Resource", Assembly.GetExecutingAssembly())
        ''' <summary>
        ''' Built once from CurrentUICulture's name when the type initializes, so GetResource does
        ''' not see a UI culture change made later in the process.
        ''' </summary>
        Private Shared myCultureInfo As New CultureInfo(CultureInfo.CurrentUICulture.Name)
        ''' <summary>
        ''' Fallback culture, used when the current culture yields an empty result, and the only
        ''' culture used when myDefault is True.
        ''' </summary>
        Private Shared myCultureInfoDefault As New CultureInfo("en-US")
        ''' <summary>
        ''' While False, its default value, GetResource tries myCultureInfo before
        ''' myCultureInfoDefault.
        ''' </summary>
        Private Shared myDefault As Boolean
        ''' <summary>
        ''' Exact full type names of the controls that get a tooltip from setResourceToolTip; the
        ''' check is Contains on the name, so a subclass of a listed control does not match.
        ''' </summary>
        Private Shared myToolTipTargetControlNameList As New ArrayList()
        ''' <summary>
        ''' Exact full type names of the controls whose Text is replaced during SetResource; TabPage
        ''' is in both lists, so a tab page gets both text and tooltip.
        ''' </summary>
        Private Shared mySetTextControlNameList As New ArrayList()
        Private Const DEFAULT_NAMESPACE As String = "DRADEVIO.bt.psa.v2.SdkLib.Message."
        ''' <summary>
        ''' A control whose Name ends with this suffix keeps its designer text, so btnOk_No is
        ''' skipped while btnOk is filled; the match is case-sensitive.
        ''' </summary>
        Private Const NOT_TARGET_SUFFIX As String = "_No"
        ''' <summary>
        ''' Shared field initializers run before this body, so both lists already exist when the
        ''' names are added here.
        ''' </summary>
        Shared Sub New()
            guiclassNames = New ArrayList()
            guiclassNames.Add("System.Windows.Forms.Form")
            guiclassNames.Add("System.Windows.Forms.UserControl")
            With myToolTipTargetControlNameList
                .Add("System.Windows.Forms.TextBox")
                .Add("System.Windows.Forms.Button")
                .Add("System.Windows.Forms.CheckBox")
                .Add("System.Windows.Forms.RadioButton")
                .Add("System.Windows.Forms.ComboBox")
                .Add("System.Windows.Forms.TabPage")
            End With
            With mySetTextControlNameList
                .Add("System.Windows.Forms.Button")
                .Add("System.Windows.Forms.CheckBox")
                .Add("System.Windows.Forms.RadioButton")
                .Add("System.Windows.Forms.GroupBox")
                .Add("System.Windows.Forms.MenuItem")
                .Add("System.Windows.Forms.Label")
                .Add("System.Windows.Forms.LinkLabel")
                .Add("System.Windows.Forms.ToolBarButton")
                .Add("System.Windows.Forms.TabPage")
            End With
        End Sub

        ''' <summary>
        ''' Works in three steps: the caption from the key equal to the form's full type name, then
        ''' each MenuItem property found by reflection, then each child control. For a form of type
        ''' A.FMain, a button btnOk inside any panel gets key A.FMain.btnOk, because nested controls
        ''' keep the form's name as their root. Two controls with the same Name anywhere in the tree
        ''' therefore share one key.
        ''' </summary>
        Public Shared Sub SetResource(ByVal _form As Form, Optional ByVal _ToolTip As ToolTip = Nothing, Optional ByVal _Menu As MainMenu = Nothing)
            ' either toolTip or Menu or both will be like "nothing"'
            Dim ctrl As Control
            Dim objType As Type
            Dim pi() As PropertyInfo
            Dim pname As String
            Dim MenuCap As String
            Dim formName As String
            formName = _form.GetType().FullName
            ' set form's title
            _form.Text = CResourceUtility.GetResource(formName)
            ' menus....
            ' loop all properties under _form, to find an out MenuItem, then set its caption
            objType = _form.GetType()
            ' GetProperties with no arguments returns only public properties, so menu items
            ' reachable only through non-public members are not captioned here.
            pi = objType.GetProperties()
            For i As Integer = 0 To pi.Length - 1 Step 1
                ' ReferenceEquals on the Type objects matches only properties declared exactly as
                ' MenuItem; a property typed as a MenuItem subclass or as Object is passed over.
                If Object.ReferenceEquals(pi(i).PropertyType, GetType(System.Windows.Forms.MenuItem)) Then
                    pname = pi(i).Name
                    ' Key is the form's full name, a dot and the property name, e.g.
                    ' A.FMain.mnuFile.
                    CType(pi(i).GetValue(_form, Nothing), MenuItem).Text = CResourceUtility.GetResource(formName & "." & pname)
                End If
            Next

            ' controls/widgets
            For i As Integer = 0 To _form.Controls.Count - 1 Step 1
                ctrl = _form.Controls(i)
                ' Text is replaced only for listed types whose names do not end in _No; the
                ' tooltip call and the descent below happen for every control regardless.
                If mySetTextControlNameList.Contains(ctrl.GetType().FullName) AndAlso
                        ctrl.Name.EndsWith(CResourceUtility.NOT_TARGET_SUFFIX) = False Then
                    ' only the ctrl of this object will be set text by resource
                    ctrl.Text = CResourceUtility.GetResource(ctrl, formName)
                End If
                setResourceToolTip(formName, ctrl, _ToolTip)
                ' A ListView gets its column headers filled and its own child controls are not
                ' visited; any other control is descended into with the form name kept as root.
                If (ctrl.GetType().FullName.Equals("System.Windows.Forms.ListView")) Then
                    setResourceListView(formName, CType(ctrl, ListView))
                Else
                    SetResource(formName, ctrl.Controls, _ToolTip)
                End If
                MenuCap = ""
            Next

        End Sub
        ''' <summary>
        ''' Same walk as the Form overload, without the caption or menu steps, with the user
        ''' control's full type name as key root. A user control met during a form's walk is keyed
        ''' under the form's name instead, so its own keys apply only when it is passed here
        ''' directly.
        ''' </summary>
        Public Shared Sub SetResource(ByVal _UserControl As Windows.Forms.UserControl, Optional ByVal _ToolTip As ToolTip = Nothing, Optional ByVal _Menu As MainMenu = Nothing)
            ' either toolTip or Menu or both will be like "nothing"'
            Dim ctrl As Control
            Dim MenuCap As String
            Dim formName As String
            formName = _UserControl.GetType().FullName
            ' controls/widgets

            For i As Integer = 0 To _UserControl.Controls.Count - 1 Step 1
                ctrl = _UserControl.Controls(i)
                If mySetTextControlNameList.Contains(ctrl.GetType().FullName) AndAlso
                        ctrl.Name.EndsWith(CResourceUtility.NOT_TARGET_SUFFIX) = False Then
                    ' only the ctrl of this object will be set text by resource
                    ctrl.Text = CResourceUtility.GetResource(ctrl, formName)
                End If
                setResourceToolTip(formName, ctrl, _ToolTip)
                If (ctrl.GetType().FullName.Equals("System.Windows.Forms.ListView")) Then
                    setResourceListView(formName, CType(ctrl, ListView))
                Else

                    SetResource(formName, ctrl.Controls, _ToolTip)
                End If
                MenuCap = ""
            Next
        End Sub
        ''' <summary>
        ''' Recursive worker for both entry points. _RootName stays the same at every depth, and a
        ''' collection with no controls ends the loop at once. When _ToolTip is Nothing, only text
        ''' and list view columns are set.
        ''' </summary>
        Public Shared Sub SetResource(ByVal _RootName As String, ByVal _controls As Control.ControlCollection, ByVal _ToolTip As ToolTip)
            If _controls Is Nothing Then Exit Sub
            For i As Integer = 0 To _controls.Count - 1 Step 1
                Dim ctrl As Control = _controls(i)
                If mySetTextControlNameList.Contains(ctrl.GetType().FullName) AndAlso
                        ctrl.Name.EndsWith(CResourceUtility.NOT_TARGET_SUFFIX) = False Then
                    ' only the ctrl of this object will be set text by resource
                    ctrl.Text = CResourceUtility.GetResource(ctrl, _RootName)
                End If
                setResourceToolTip(_RootName, ctrl, _ToolTip)
                If (ctrl.GetType().FullName.Equals("System.Windows.Forms.ListView")) Then
                    setResourceListView(_RootName, CType(ctrl, ListView))
                Else

                    SetResource(_RootName, ctrl.Controls, _ToolTip)
                End If
                Dim ctrlCap As String = ""
            Next
        End Sub

        Private Shared Sub setResourceMenuItem(ByVal _parentName As String, ByVal target As MenuItem, ByVal _ToolTip As ToolTip)
            Dim ret As String
            ret = ""
        End Sub

        ''' <summary>
        ''' Does nothing when no ToolTip is given or the control's type is not in
        ''' myToolTipTargetControlNameList; otherwise the key is root, control name and ".ToolTip",
        ''' e.g. A.FMain.btnOk.ToolTip.
        ''' </summary>
        Private Shared Sub setResourceToolTip(ByVal _parentName As String, ByVal target As Control, ByVal _ToolTip As ToolTip)
            Dim okForTooltip As Boolean = True
            If (_ToolTip Is Nothing) Then
                okForTooltip = False
            End If
            If okForTooltip AndAlso myToolTipTargetControlNameList.Contains(target.GetType().FullName) Then
                ' do not set tool tip for menuitems
                ' But toolbutton?
                Dim fieldName As String = _parentName & "." & target.Name
                Dim toolTipKey As String = fieldName & ".ToolTip"
                Dim toolTipText As String = CResourceUtility.GetResource(toolTipKey)
                ' A missing entry comes back from GetResource as "_" plus the key; turning it into
                ' "" makes SetToolTip clear the tooltip instead of showing the raw key.
                If toolTipText.StartsWith("_") Then toolTipText = ""
                _ToolTip.SetToolTip(target, toolTipText)
            End If
        End Sub

        ''' <summary>
        ''' Titles each column by index: a ListView lvList under root A.FMain gets keys
        ''' A.FMain.lvList.Col0, A.FMain.lvList.Col1 and so on. A list with no columns is left
        ''' unchanged, and missing entries show as "_" plus the key.
        ''' </summary>
        Private Shared Sub setResourceListView(ByVal parentName As String, ByVal _ListView As ListView)
            With _ListView
                Dim key As String
                For i As Integer = 0 To .Columns.Count - 1
                    key = parentName & "." & _ListView.Name & ".Col" & i.ToString()
                    .Columns(i).Text = CResourceUtility.GetResource(key)
                    key = ""
                Next
            End With
        End Sub

        ' Get Resource by Key
        Public Shared Function GetResource(ByVal strResourceCode As String) As String
            ' Always returns a non-empty string: the text found, or "_" plus the key when both
            ' cultures give nothing or only whitespace. For example, key X.Y with no entry returns
            ' _X.Y, which setResourceToolTip uses to detect a miss.
            Dim strText As String
            If myDefault = False Then
                '
                ' try current UICultureInfo First , then Default
                '
                strText = GetResourceTran(myCultureInfo, strResourceCode)
                ' GetString returns Nothing for an unknown key, and VB string comparison treats
                ' Nothing as equal to "", so a missing key also triggers the en-US retry.
                If (strText = "") Then
                    strText = GetResourceTran(myCultureInfoDefault, strResourceCode)
                End If
            Else
                ' If situation default, directly go to Default 
                strText = GetResourceTran(myCultureInfoDefault, strResourceCode)
            End If

            ' Trim treats Nothing as an empty string, so a null result is caught here as well as
            ' whitespace-only text.
            If "".Equals(Trim(strText)) Then
                strText = "_" & strResourceCode
            End If
            Return strText
        End Function

        ''' <summary>
        ''' Key is the form's full type name, a dot and the given name, e.g. A.FMain and mnuFile
        ''' give A.FMain.mnuFile; a missing key follows GetResource's "_" rule.
        ''' </summary>
        Public Shared Function GetResourceMenu(ByVal _form As Form, ByVal _MenuName As String) As String
            Dim class_full_name As String = _form.GetType().FullName
            ' menu name may be nested
            Dim menu_key As String = class_full_name & "." & _MenuName
            Return CResourceUtility.GetResource(menu_key)

        End Function

        ''' <summary>
        ''' A five-digit ID such as "01234" is used as the key unchanged. Anything else gets the
        ''' default namespace, so "E001" becomes "DRADEVIO.bt.psa.v2.SdkLib.Message.E001".
        ''' </summary>
        Public Shared Function GetResourceMessage(ByVal _MessageId As String) As String
            Dim msgId As String
            If IsV1ResourceID(_MessageId) = True Then
                msgId = _MessageId
            Else
                msgId = DEFAULT_NAMESPACE & _MessageId
            End If
            Return CResourceUtility.GetResource(msgId)
        End Function
        ''' <summary>
        ''' Keys the message under the sender's runtime type, e.g. a sender of type A.FMain and ID
        ''' E01 give A.FMain.Message.E01. A String in the first position binds to the namespace
        ''' overload below, not this one.
        ''' </summary>
        Public Shared Function GetResourceMessage(ByVal _Sender As Object, ByVal _MessageId As String) As String
            Dim class_full_name As String = _Sender.GetType().FullName
            Dim message_key As String = class_full_name & ".Message." & _MessageId
            Return CResourceUtility.GetResource(message_key)
        End Function
        ''' <summary>
        ''' An empty or Nothing namespace falls back to the fixed library prefix; otherwise A.B and
        ''' E01 give A.B.Message.E01. Unlike the one-argument overload, a five-digit ID gets no
        ''' special handling here.
        ''' </summary>
        Public Shared Function GetResourceMessage(ByVal baseNameSpace As String, ByVal _MessageId As String) As String
            Dim msgId As String
            If baseNameSpace Is Nothing OrElse baseNameSpace.Equals("") Then
                msgId = "DRADEVIO.bt.psa.v2.SdkLib.Message.Message." & _MessageId
            Else
                msgId = baseNameSpace & ".Message." & _MessageId
            End If
            Return CResourceUtility.GetResource(msgId)
        End Function
        ''' <summary>
        ''' A missing resource set raises MissingManifestResourceException, which becomes "" so that
        ''' GetResource moves on to its fallback; other exceptions propagate to the caller.
        ''' </summary>
        Private Shared Function GetResourceTran(ByVal objCultureInfo As CultureInfo, ByVal strResourceCode As String) As String
            Try
                Return myResourceManager.GetString(strResourceCode, objCultureInfo)
            Catch e As MissingManifestResourceException
                ' The Default Setting (URM V1) don't have given key's information. Give error information
                Return ""
            End Try
        End Function

        ' 共通化
        ' comboBoxのDataSource設定
        Public Shared Sub setComboBoxItem(ByVal target As ListControl, ByVal itemList As ArrayList)
            ' Items in itemList must expose public properties named DisplayMember and ValueMember,
            ' because those names are bound on the next lines.
            target.DataSource = itemList
            target.DisplayMember = "DisplayMember"
            target.ValueMember = "ValueMember"
        End Sub

        ' 共通化
        ' dialog共通処理(グリッドヘッダー設定）
        Public Shared Function GetListViewColumnTitleList(ByVal fullName As String, ByVal maxIndex As Integer) As String()
            ' The array holds maxIndex + 1 titles, so maxIndex 2 gives Col0 to Col2 and -1 gives
            ' an empty array. fullName must not repeat the "DRADEVIO.bt.psa.v2." prefix that is
            ' added below.
            Dim columnTitleList(maxIndex) As String
            For I As Integer = 0 To maxIndex Step 1
                Dim tmpkey As String = "DRADEVIO.bt.psa.v2." & fullName & ".Col" & I.ToString()
                columnTitleList(I) = CResourceUtility.GetResource(tmpkey)
            Next
            Return columnTitleList
        End Function
        Private Shared Function GetResource(ByVal target As Control, ByVal sRootNamespace As String) As String
            ' for alaska 451 dialog's update, only create resource key + field name, such as:
            ' FCreateSBoxContinusNumSet.lblStartNumber
            Dim formfield_key As String
            If IsV1ResourceID(target.Tag) = True Then
                ' for bug, if this ctrl has form_field key defined in Tag, 
                ' compatible to FIT V1 resource; should compatible with V1 only in 1.2?
                formfield_key = Convert.ToString(target.Tag).Trim()
            Else
                formfield_key = sRootNamespace & "." & target.Name
            End If
            formfield_key = sRootNamespace & "." & target.Name
            ' The key looked up is the root name, a dot and the control name, e.g. A.FMain and
            ' lblStartNumber give A.FMain.lblStartNumber.
            Dim ret As String = CResourceUtility.GetResource(formfield_key)
            Return ret
        End Function
        ''' <summary>
        ''' True only when the trimmed string form of the value is exactly five characters long and
        ''' all of them are digits; Nothing gives False.
        ''' </summary>
        Private Shared Function IsV1ResourceID(ByVal tag As Object) As Boolean
            If tag Is Nothing Then Return False
            Dim stag As String = Convert.ToString(tag).Trim()
            ' if give control's tag is 5 digit number: , use as resource ID
            If stag.Length <> 5 Then
                Return False
            End If

            ' With the length fixed at 5, this unanchored pattern matches only when all five
            ' characters are digits: "01234" passes, "0123a" fails, and " 1234" is trimmed to four
            ' characters and fails the length check first.
            If System.Text.RegularExpressions.Regex.IsMatch(stag, "[0-9][0-9][0-9][0-9][0-9]") = True Then
                Return True
            Else
                Return False
            End If
        End Function
    End Class

End Namespace
