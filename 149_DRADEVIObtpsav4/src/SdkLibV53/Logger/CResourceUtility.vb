' Fills in the display text of Windows Forms screens from the project's string resources, using
' keys built from type and control names. The public SetResource overloads take a form or user
' control, use its full type name as the key root and walk its controls recursively. Along the way
' they set control text, tooltips and ListView column headers. Every lookup ends in GetResource,
' which turns dots into underscores before asking the resource manager and returns the key with a
' leading "_" when no text is found. Two shared type-name lists, filled once by the shared
' constructor, decide which controls get text and which get tooltips.
Imports System.Windows.Forms
Imports System.Resources

Namespace SdkLibV53.Logger
    Public Class CResourceUtility
        '' resource management class for GUI resource

#Region "Public method"
        ''' <summary>
        ''' set Window object data
        ''' </summary>
        ''' <param name="_Form">Window object</param>
        ''' <remarks></remarks>
        Public Shared Sub SetResource(ByVal _form As Form, Optional ByVal _ToolTip As ToolTip = Nothing, Optional ByVal _Menu As MainMenu = Nothing)

            ' The form's full type name is the key for the title bar and also the root for every
            ' menu and control key below, so renaming the class or moving it to another namespace
            ' changes all of its lookups.
            Dim FullName As String = _form.GetType.FullName
            _form.Text = CResourceUtility.GetResource(FullName)
            Dim childControl As Control
            Dim menuObj As System.Windows.Forms.MenuItem
            Dim prpInfs() As System.Reflection.PropertyInfo
            '----------------------------------------------
            Dim myInstance As Form = _form
            Dim myType As System.Type = myInstance.GetType()
            ' Reflection lists the form's public properties. Each one declared exactly as MenuItem
            ' gets its text from root plus property name; for example, property MenuFile on form
            ' A.B.F1 reads key A.B.F1.MenuFile.
            prpInfs = myType.GetProperties()
            Dim indexMenu As Integer
            Dim strName As String
            For indexMenu = 0 To prpInfs.Length - 1
                ' The Is test compares type identity, so a property declared as a subclass of
                ' MenuItem is not picked up.
                If prpInfs(indexMenu).PropertyType Is GetType(MenuItem) Then
                    strName = prpInfs(indexMenu).Name()
                    menuObj = prpInfs(indexMenu).GetValue(myInstance, Nothing)
                    menuObj.Text = CResourceUtility.GetResource(FullName & "." & strName)
                End If
            Next
            '----------------------------------------------
            For i As Integer = 0 To _form.Controls.Count - 1
                childControl = _form.Controls(i)
                ' The match is on the exact full type name, so a class derived from Button or
                ' Label is not in the list and keeps its own text.
                If mySetTextControlNameList.Contains(childControl.GetType.FullName) Then
                    ' A control whose name ends in "_No" keeps its designer text, but it still
                    ' gets tooltip handling and its children are still visited.
                    If Not childControl.Name.EndsWith(NOT_TARGET_SUFFIX) Then
                        childControl.Text = CResourceUtility.GetResource(childControl, FullName)
                    End If
                End If
                CResourceUtility.setResourceToolTip(FullName, childControl, _ToolTip)
                ' A ListView gets its column headers set and its own child controls are not
                ' visited. Every other control is recursed into with the same root, so a nested
                ' control is keyed by the form name plus its own name, not by its container's
                ' name.
                If childControl.GetType.FullName.Equals(GetType(ListView).FullName) Then
                    'set resource for ListView Headers
                    CResourceUtility.setResourceListView(FullName, childControl)
                Else
                    CResourceUtility.SetResource(FullName, childControl.Controls, _ToolTip)
                End If
                Dim dbg As String = ""
            Next

        End Sub

        ''' <summary>
        ''' Same walk as the form overload, except that the user control's own Text and any MenuItem
        ''' properties are left as they are. Only the controls it contains are processed, under its
        ''' full type name.
        ''' </summary>
        Public Shared Sub SetResource(ByVal _UserControl As UserControl, Optional ByVal _ToolTip As ToolTip = Nothing, Optional ByVal _Menu As MainMenu = Nothing)

            Dim FullName As String = _UserControl.GetType.FullName
            For i As Integer = 0 To _UserControl.Controls.Count - 1
                Dim childControl As Control = _UserControl.Controls(i)
                If mySetTextControlNameList.Contains(childControl.GetType.FullName) Then
                    If Not childControl.Name.EndsWith(NOT_TARGET_SUFFIX) Then
                        childControl.Text = CResourceUtility.GetResource(childControl, FullName)
                    End If
                End If
                CResourceUtility.setResourceToolTip(FullName, childControl, _ToolTip)
                If childControl.GetType.FullName.Equals(GetType(ListView).FullName) Then
                    'set resource for ListView Headers
                    CResourceUtility.setResourceListView(FullName, childControl)
                Else
                    'Call itself
                    CResourceUtility.SetResource(FullName, childControl.Controls, _ToolTip)
                End If
                Dim dbg As String = ""
            Next

        End Sub

        ''' <summary>
        ''' Recursive worker shared by both entry overloads. A null collection ends that branch, and
        ''' each child is handled like a top-level control, keeping the same root at every depth.
        ''' </summary>
        Public Shared Sub SetResource(ByVal _RootName As String, ByVal _controls As System.Windows.Forms.Control.ControlCollection, ByVal _ToolTip As ToolTip)

            If _controls Is Nothing Then
                Exit Sub
            End If
            For index As Integer = 0 To _controls.Count - 1

                Dim childControl As Control = _controls(index)
                If mySetTextControlNameList.Contains(childControl.GetType.FullName) Then
                    '"_No"終端の場合は、リソース化をしない。
                    If Not childControl.Name.EndsWith(NOT_TARGET_SUFFIX) Then
                        childControl.Text = CResourceUtility.GetResource(childControl, _RootName)
                    End If
                End If
                CResourceUtility.setResourceToolTip(_RootName, childControl, _ToolTip)
                If childControl.GetType.FullName.Equals(GetType(ListView).FullName) Then
                    'set resource for ListView Headers
                    CResourceUtility.setResourceListView(_RootName, childControl)
                Else
                    'Call itself
                    CResourceUtility.SetResource(_RootName, childControl.Controls, _ToolTip)
                End If
                Dim dbg As String = ""
            Next

        End Sub

        Private Shared Sub setResourceMenuItem(ByVal _parentName As String, ByVal target As MenuItem, ByVal _ToolTip As ToolTip)
            Dim dbg As String = ""
        End Sub


        ''' <summary>
        ''' A tooltip is set only when the caller passed a ToolTip and the control's exact type is
        ''' in the tooltip list. The key is root.controlName.ToolTip. A miss comes back from
        ''' GetResource as "_" plus the key and is replaced by an empty tooltip; a real resource
        ''' string that starts with "_" is blanked the same way.
        ''' </summary>
        Private Shared Sub setResourceToolTip(ByVal _parentName As String, ByVal target As Control, ByVal _ToolTip As ToolTip)
            Dim Tooltip_Flag As Boolean = True
            If _ToolTip Is Nothing Then
                Tooltip_Flag = False
            End If

            If Tooltip_Flag AndAlso myToolTipTargetControlNameList.Contains(target.GetType.FullName) Then
                Dim key As String = _parentName & "." & target.Name
                Dim toolTipResourceId = key & ".ToolTip"
                Dim toolTipText As String = CResourceUtility.GetResource(toolTipResourceId)
                If toolTipText.StartsWith("_") Then toolTipText = ""
                _ToolTip.SetToolTip(target, toolTipText)
            End If
        End Sub

        ''' <summary>
        ''' Each column header reads root.listViewName.Col{index}; for example, the third column of
        ''' lvItems on form A.F1 reads A.F1.lvItems.Col2.
        ''' </summary>
        Private Shared Sub setResourceListView(ByVal parentName As String, ByVal _ListView As ListView)
            Dim resourceId As String
            With _ListView
                For index As Integer = 0 To .Columns.Count - 1
                    resourceId = parentName & "." & _ListView.Name & ".Col" & index.ToString
                    .Columns(index).Text = CResourceUtility.GetResource(resourceId)
                    resourceId = ""
                Next
            End With
        End Sub
        ''' <summary>
        ''' Central lookup that every other path goes through. The key is normalized before the
        ''' resource manager is asked. If nothing is found or the text is only whitespace, the
        ''' dotted key is returned with a leading "_"; for example, a missing A.F1.btnOk gives
        ''' "_A.F1.btnOk", so a missing entry is visible on screen.
        ''' </summary>
        Public Shared Function GetResource(ByVal strResourceCode As String) As String
            Dim R As String = My.Resources.ResourceManager.GetString(getNormalizedNamespace(strResourceCode))
            If "".Equals(Trim(R)) Then
                Return "_" & strResourceCode
            Else
                Return R
            End If
        End Function

        ''' <summary>
        ''' Menu用.
        ''' </summary>
        ''' <param name="_form">Form</param>
        ''' <param name="_MenuName">Resourceに登録しているMenuコントロール名</param>
        ''' <returns>Resource定義文字列</returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2010/02/26     初版作成
        ''' </history>
        Public Shared Function GetResourceMenu(ByVal _form As Form, ByVal _MenuName As String) As String

            ' Builds the same key that SetResource uses for a MenuItem property (form full name
            ' plus name), so passing the property name returns the same text.
            Dim FullName As String = _form.GetType.FullName
            Dim resourceid = FullName & "." & _MenuName
            Return CResourceUtility.GetResource(resourceid)

        End Function

        ''' <summary>
        ''' A five-digit id is used as the key as it stands; any other id is appended to
        ''' DEFAULT_NAMESPACE, so ErrTimeout becomes DEFAULT_NAMESPACE followed by ErrTimeout.
        ''' </summary>
        Public Shared Function GetResourceMessage(ByVal _MessageId As String) As String
            Dim resourceCode As String
            If CResourceUtility.IsV1ResourceID(_MessageId) Then
                resourceCode = _MessageId
            Else
                resourceCode = DEFAULT_NAMESPACE & _MessageId
            End If
            Return CResourceUtility.GetResource(resourceCode)
        End Function

        ''' <summary>
        ''' The key is the sender's full type name, then ".Message.", then the id. When the first
        ''' argument is typed as String, overload resolution picks the String overload below instead
        ''' of this one.
        ''' </summary>
        Public Shared Function GetResourceMessage(ByVal _Sender As Object, ByVal _MessageId As String) As String
            Dim FullName As String = _Sender.GetType.FullName
            Dim resourceCode = FullName & ".Message." & _MessageId
            Return CResourceUtility.GetResource(resourceCode)
        End Function

        ''' <summary>
        ''' A null or empty base falls back to the fixed library message prefix; otherwise the key
        ''' is base.Message.id.
        ''' </summary>
        Public Shared Function GetResourceMessage(ByVal baseNameSpace As String, ByVal _MessageId As String) As String
            Dim resourceCode As String
            If baseNameSpace Is Nothing OrElse baseNameSpace.Equals("") Then
                resourceCode = "DRADEVIO.bt.psa.v4.SdkLibV53.Message.Message." & _MessageId
            Else
                resourceCode = baseNameSpace & ".Message." & _MessageId
            End If

            Return CResourceUtility.GetResource(resourceCode)
        End Function

        ''' <summary>
        ''' Get resource: \My Project\Resources.resx
        ''' </summary>
        ''' <param name="strResourceCode"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function GetResourceTran(ByVal strResourceCode As String) As String
            ' Unlike GetResource, this returns the raw string, which is Nothing when the key is
            ' absent. It turns a MissingManifestResourceException into an empty string and adds no
            ' "_" marker.
            Try
                Dim R As String = My.Resources.ResourceManager.GetString(getNormalizedNamespace(strResourceCode))
                Return R
            Catch ex1 As MissingManifestResourceException
                'resource not found.
                Return ""
            End Try
        End Function

        ''' <summary>
        ''' Sets the data source first, then the display and value member names. The items in the
        ''' list must expose properties named DisplayMember and ValueMember for the control to show
        ''' and return values.
        ''' </summary>
        Public Shared Sub setComboBoxItem(ByVal target As System.Windows.Forms.ListControl, ByVal itemList As ArrayList)
            target.DataSource = itemList
            target.DisplayMember = "DisplayMember"
            target.ValueMember = "ValueMember"
        End Sub


        ''' <summary>
        ''' Returns maxIndex + 1 titles, because a VB array declared with upper bound maxIndex has
        ''' indices 0 to maxIndex. For example, maxIndex 2 reads Col0, Col1 and Col2 under the fixed
        ''' prefix plus fullName, and maxIndex -1 gives an empty array.
        ''' </summary>
        Public Shared Function GetListViewColumnTitleList(ByVal fullName As String, ByVal maxIndex As Integer) As String()
            Dim titleList(maxIndex) As String
            Dim resourceId As String
            For index As Integer = 0 To maxIndex
                resourceId = "DRADEVIO.bt.psa.v2." & fullName & ".Col" & index.ToString
                titleList(index) = CResourceUtility.GetResource(resourceId)
            Next
            Return titleList
        End Function

#End Region

#Region "Private method"

        ''' <summary>
        ''' A five-digit Tag overrides the name-based lookup and becomes the key itself; otherwise
        ''' the key is root plus control name.
        ''' </summary>
        Private Shared Function GetResource(ByVal target As Control, ByVal sRootNamespace As String) As String
            Dim resourceCode As String
            If CResourceUtility.IsV1ResourceID(target.Tag) Then
                resourceCode = Convert.ToString(target.Tag).Trim
            Else
                resourceCode = sRootNamespace & "." & target.Name
            End If
            Dim resource As String = CResourceUtility.GetResource(resourceCode)
            Return resource
        End Function

        ''' <summary>
        ''' True only for a trimmed Tag of exactly five characters that are all digits; the length
        ''' check is what makes the unanchored pattern cover the whole string. For example, " 01234
        ''' " passes, "1234" and "12a45" fail, and an Integer Tag 12345 passes after conversion to
        ''' text.
        ''' </summary>
        Private Shared Function IsV1ResourceID(ByVal tag As Object) As Boolean
            If tag Is Nothing Then
                Return False
            End If

            Dim s As String = Convert.ToString(tag).Trim
            If s.Length <> 5 Then
                Return False
            End If

            If System.Text.RegularExpressions.Regex.IsMatch(s, "[0-9][0-9][0-9][0-9][0-9]") Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Dots become underscores so dotted keys are looked up in underscore form; for example,
        ''' A.F1.btnOk is looked up as A_F1_btnOk. A null input gives an empty key.
        ''' </summary>
        Private Shared Function getNormalizedNamespace(ByVal target As String) As String
            If target Is Nothing Then
                Return ""
            End If
            Return target.Replace(".", "_")
        End Function

#End Region

#Region "dim & const"

        Private Const DEFAULT_NAMESPACE As String = "DRADEVIO.bt.psa.v4.SdkLibV53.Message."
        ''' <summary>
        ''' Name suffix that excludes a control from text replacement only; its tooltip and children
        ''' are still processed.
        ''' </summary>
        Private Const NOT_TARGET_SUFFIX As String = "_No"

        Private Shared guiclassNames As System.Collections.ArrayList

        Private Shared myDefault As Boolean
        ''' <summary>
        ''' Exact full type names of controls that can get tooltips. Because the comparison is by
        ''' string, derived types are not included.
        ''' </summary>
        Private Shared myToolTipTargetControlNameList As New ArrayList
        ''' <summary>
        ''' Exact full type names of controls whose Text is replaced. Because the comparison is by
        ''' string, derived types are not included.
        ''' </summary>
        Private Shared mySetTextControlNameList As New ArrayList

        ''' <summary>
        ''' Runs once before the class is first used, so both lists are filled before any
        ''' SetResource call reads them.
        ''' </summary>
        Shared Sub New()
            guiclassNames = New ArrayList
            guiclassNames.Add("System.Windows.Forms.Form")
            guiclassNames.Add("System.Windows.Forms.UserControl")

            '----------------------------------------------------------------------------
            With CResourceUtility.myToolTipTargetControlNameList
                .Add(GetType(TextBox).FullName)
                .Add(GetType(Button).FullName)
                .Add(GetType(CheckBox).FullName)
                .Add(GetType(RadioButton).FullName)
                .Add(GetType(ComboBox).FullName)
                .Add(GetType(TabPage).FullName)
            End With
            '----------------------------------------------------------------------------
            With CResourceUtility.mySetTextControlNameList
                .Add(GetType(Button).FullName)
                .Add(GetType(CheckBox).FullName)
                .Add(GetType(RadioButton).FullName)
                .Add(GetType(GroupBox).FullName)
                .Add(GetType(MenuItem).FullName)
                .Add(GetType(Label).FullName)
                .Add(GetType(LinkLabel).FullName)
                .Add(GetType(ToolBarButton).FullName)
                .Add(GetType(TabPage).FullName)
            End With
        End Sub
#End Region

    End Class
End Namespace
