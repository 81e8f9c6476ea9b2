' Lets the user edit a list of SNMP object-ID mask entries kept in a file whose path is given to
' the constructor. On load the file is read through CObjectIDMask.LoadFile, and a missing result
' counts as an empty list. Each entry becomes one row of a five-column DataTable bound to datGrid.
' On OK, GetGUI rebuilds a collection from the grid rows and CheckEdit compares it with a fresh
' read of the file; if they differ, the user must confirm before CObjectIDMask.WriteFile saves it.
' Cancel uses the same comparison to drive the discard prompt, and myInit must run after
' InitializeComponent because it styles btnOK, btnCancel and ToolTip1.
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.Parameter.ObjectIdMask.Data

Namespace FindDeviceWithSNMP.Parameter.ObjectIdMask
Public Class FrmSetting
    Inherits System.Windows.Forms.Form

    Private Const ITEM_0 As String = "Develop Name"
    Private Const ITEM_1 As String = "Develop Detail Name"
    Private Const ITEM_2 As String = "SysObjectID"
    Private Const ITEM_3 As String = "Is Unity"
    Private Const ITEM_4 As String = "Resource Number"

    Private Const MAX_COLUMN As Integer = 4
    Private mySelectRow As DataRow
    Private mySysObjectID_Path As String
    Private myObjectIdMaskCollection As CObjectIdMaskCollection

    Private myMessage As Library.FormControl.Popup.DispMsgBox
    Private myMessageBoxTitle As String

    Public Sub New(ByVal _SysObjectID_Path As String, ByVal _MessageBoxTitle As String)
        MyBase.New()

        InitializeComponent()

        mySysObjectID_Path = _SysObjectID_Path
        myMessageBoxTitle = _MessageBoxTitle

        Call Me.myInit()
    End Sub

    Private Sub myInit()
        myMessage = New Library.FormControl.Popup.DispMsgBox(myMessageBoxTitle)
        'Form/Control Style
        Library.FormControl.FormInit.SetFormStyle(Me, Library.FormControl.FormInit.FormSizeType.Size_600_440, btnOK, btnCancel, Nothing, "", ToolTip1, False, False)
    End Sub

    Private Sub FrmSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The loaded collection only feeds the grid; CheckEdit rereads the file on its own instead
        ' of using this field.
        myObjectIdMaskCollection = CObjectIDMask.LoadFile(mySysObjectID_Path)
        ' No file yet (first use) reads as an empty list.
        If myObjectIdMaskCollection Is Nothing Then myObjectIdMaskCollection = New CObjectIdMaskCollection
        Call Me.UpdateList()
    End Sub

    ''' <summary>
    ''' The column names serve as header text and as the cell keys used by UpdateList and GetGUI, so
    ''' renaming an ITEM constant changes both. Is Unity is typed Boolean so the grid shows it as a
    ''' check box.
    ''' </summary>
    Private Function CreateDataTable() As DataTable
        Dim oDataTable As New DataTable
        With oDataTable.Columns
            .Add(New DataColumn(ITEM_0, GetType(String)))
            .Add(New DataColumn(ITEM_1, GetType(String)))
            .Add(New DataColumn(ITEM_2, GetType(String)))
            .Add(New DataColumn(ITEM_3, GetType(Boolean)))
            .Add(New DataColumn(ITEM_4, GetType(String)))
        End With

        CreateDataTable = oDataTable
    End Function

    ''' <summary>
    ''' Rebuilds the whole table from myObjectIdMaskCollection and rebinds it, so later grid edits
    ''' change this table and not the collection.
    ''' </summary>
    Private Sub UpdateList()
        Dim oDataTable As DataTable = Me.CreateDataTable()
        Dim oDataRow As DataRow
        Dim oObjectIdMaskInfo As Info.CObjectIdMaskInfo

        For Index As Integer = 0 To myObjectIdMaskCollection.Count - 1
            oObjectIdMaskInfo = myObjectIdMaskCollection.Item(Index)

            oDataRow = oDataTable.NewRow()
            oDataRow.Item(ITEM_0) = oObjectIdMaskInfo.DeviceName
            oDataRow.Item(ITEM_1) = oObjectIdMaskInfo.DeviceNameDetail
            oDataRow.Item(ITEM_2) = oObjectIdMaskInfo.ObjectID
            oDataRow.Item(ITEM_3) = oObjectIdMaskInfo.IsUnity
            oDataRow.Item(ITEM_4) = oObjectIdMaskInfo.ResourceCode

            With oDataRow
            End With

            oDataTable.Rows.Add(oDataRow)
            oObjectIdMaskInfo = Nothing
        Next

        With datGrid
            .DataSource = oDataTable
            .Refresh()
        End With
    End Sub

    ''' <summary>
    ''' With no changes the file is written without asking; with changes, answering No keeps the
    ''' dialog open and nothing is saved.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim oObjectIdMaskCollection As CObjectIdMaskCollection = GetGUI()

        If Me.CheckEdit(oObjectIdMaskCollection) = True Then
            If myMessage.ShowConfirmMsg("Message_Save", MessageBoxButtons.YesNo, "") = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If

        CObjectIDMask.WriteFile(oObjectIdMaskCollection, mySysObjectID_Path)
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

	''' <summary>
	''' Reads rows back in grid order. Convert.ToString turns an empty DBNull cell into an empty
	''' string, and a DBNull Is Unity cell, as on a row newly added in the grid, becomes False.
	''' </summary>
	Private Function GetGUI() As CObjectIdMaskCollection
		Dim oObjectIdMaskCollection As New CObjectIdMaskCollection
		Dim oObjectIdMaskInfo As Info.CObjectIdMaskInfo
		Dim oDataTable As DataTable = datGrid.DataSource
		Dim Index As Integer

		If oDataTable.Rows.Count = 0 Then
			Return oObjectIdMaskCollection
		End If

		For Index = 0 To oDataTable.Rows.Count - 1
			oObjectIdMaskInfo = New Info.CObjectIdMaskInfo
			With oObjectIdMaskInfo
				.DeviceName = Convert.ToString(oDataTable.Rows.Item(Index).Item(ITEM_0))
				.DeviceNameDetail = Convert.ToString(oDataTable.Rows.Item(Index).Item(ITEM_1))
				.ObjectID = Convert.ToString(oDataTable.Rows.Item(Index).Item(ITEM_2))
				.IsUnity = Not IsDBNull(oDataTable.Rows.Item(Index).Item(ITEM_3)) AndAlso CBool(oDataTable.Rows.Item(Index).Item(ITEM_3))
				.ResourceCode = Convert.ToString(oDataTable.Rows.Item(Index).Item(ITEM_4))
			End With
			oObjectIdMaskCollection.Add(oObjectIdMaskInfo)
		Next
		Return oObjectIdMaskCollection
	End Function

    ''' <summary>
    ''' Returns True when the grid differs from the file as it is now on disk: a different count, or
    ''' any position whose entries are not Equal, so reordering rows counts as a change. For
    ''' example, three saved and three shown with the second edited returns True at index 1, and
    ''' both empty returns False.
    ''' </summary>
    Private Function CheckEdit(ByVal oDstObjectIdMaskCollection As CObjectIdMaskCollection) As Boolean
		Dim oObjectIdMaskCollection As CObjectIdMaskCollection = CObjectIDMask.LoadFile(mySysObjectID_Path)
		If oObjectIdMaskCollection Is Nothing Then oObjectIdMaskCollection = New CObjectIdMaskCollection

		CheckEdit = False
		If oObjectIdMaskCollection.Count <> oDstObjectIdMaskCollection.Count Then
			CheckEdit = True
		Else
			If oObjectIdMaskCollection.Count = 0 Then
				CheckEdit = False
			Else
				For Index As Integer = 0 To oObjectIdMaskCollection.Count - 1
					If oObjectIdMaskCollection(Index).Equals(oDstObjectIdMaskCollection(Index)) = False Then
						CheckEdit = True
						Exit For
					End If
				Next
			End If
		End If
	End Function

	''' <summary>
	''' After a Yes, deletes the row at the grid's current index. Rows added by UpdateList were
	''' never accepted, so Delete removes them from Rows and GetGUI no longer sees them.
	''' </summary>
	Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		If myMessage.ShowYesNoMsg("Message_Delete") = Windows.Forms.DialogResult.Yes Then
			Dim oDataTable As DataTable = datGrid.DataSource
			oDataTable.Rows.Item(datGrid.CurrentRowIndex).Delete()
			With datGrid
				.Refresh()
			End With
		End If
	End Sub

    ''' <summary>
    ''' CheckEdit tells the discard prompt whether there is anything to lose, and the prompt's
    ''' answer becomes the dialog's result.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Dim oObjectIdMaskCollection As CObjectIdMaskCollection = Me.GetGUI()

        Me.DialogResult = myMessage.ShowCancelButtonMsg("Message_Drop", Me.CheckEdit(oObjectIdMaskCollection))
    End Sub
End Class
End Namespace
