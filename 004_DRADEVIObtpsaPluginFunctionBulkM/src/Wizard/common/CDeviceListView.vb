Imports DRADEVIO.bt.psa.v2.Library.AppSetting
Imports DRADEVIO.bt.psa.v2.Library.GUI.ListViewLibrary

Namespace Wizard.common
''' <summary>
''' The device list of a wizard page: the columns of the program's GUI settings (the wizard's
''' default device columns where none are saved) after the page's own first columns, each titled by
''' its Column_ resource, set on the page's list view.
''' </summary>
Public Class CDeviceListView

    Public Shared Function InitListView(ByVal listView As ListView, ByVal setting As CAppGuiSetting, ByVal ParamArray firstColumns As String()) As CListViewControl
        Dim control As CListViewControl
        If setting IsNot Nothing AndAlso setting.DeviceListListSetting IsNot Nothing Then
            control = setting.DeviceListListSetting
        Else
            control = New CListViewControl
            For Each columnName As String In New String() {"GroupName", "RegisterName", "TypeOfNetwork", "SysName", "HostAddress", "ModelName"}
                control.ListViewColumnDefineCollection.Add(New CListViewColumnDefine(columnName, columnName, 100, HorizontalAlignment.Left, CListViewControl.EComparerMode.String))
            Next
        End If
        For index As Integer = firstColumns.Length - 1 To 0 Step -1
            control.ListViewColumnDefineCollection.Insert(0, New CListViewColumnDefine(firstColumns(index), "", 100))
        Next
        For Each column As CListViewColumnDefine In control.ListViewColumnDefineCollection
            Dim title As String = Resource.CResourceUtility.getResource("Column_" & titleKey(column.ColumnName))
            column.Title = If(String.IsNullOrEmpty(title), column.ColumnName, title)
        Next
        control.InitListView(listView)
        Return control
    End Function

    Private Shared Function titleKey(ByVal columnName As String) As String
        Select Case columnName
            Case "RegisterName"
                Return "DeviceName"
            Case "HostAddress"
                Return "DeviceAddress"
            Case "DeleteCount"
                Return "Delete"
            Case "UpdateCount"
                Return "Modify"
            Case "AppendCount"
                Return "Add"
            Case Else
                Return columnName
        End Select
    End Function

End Class

''' <summary>
''' The template list of the user and track template dialogs: number, template name, the functions
''' allowed (V3 and V5 templates) and the print limit.
''' </summary>
Public Class CTemplateListView

    Public Shared Sub InitListView(ByVal listView As ListView)
        listView.View = View.Details
        listView.FullRowSelect = True
        listView.MultiSelect = False
        listView.HideSelection = False
        listView.Columns.Clear()
        For Each key As String In New String() {"Column_No", "Column_TemplateName", "Column_Function_Type1", "Column_Function_Type2", "Column_UpperLimit"}
            listView.Columns.Add(Resource.CResourceUtility.getResource(key), If(key = "Column_No", 50, 120))
        Next
    End Sub

End Class
End Namespace
