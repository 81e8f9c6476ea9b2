' Parses lines of "Name: value" text into a two-dimensional string array, with one row per search
' item and one column per record. CSearchItemDataCollection holds the ordered item names and
' whether each may be empty. StructuredText.ToArray walks the lines and treats any line containing
' the Delimiter character as the end of a record. chkLastEditDataArray then decides whether the
' record just filled is kept. Delimiter should be set before ToArray is called, and the rows of
' the result follow the order in which items were added.
Option Strict Off
Option Explicit On 

Imports System.Collections.Generic
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV32.Utility.SearchItem

Namespace Utility.SearchItem

    Friend Class CSearchItemDataCollection
        Inherits CollectionBase
        ''' <summary>
        ''' Items keep insertion order, and that order becomes the row index of ToArray's result;
        ''' blnNULL True means the item may be left empty in a kept record.
        ''' </summary>
        Friend Sub AddItemName(ByVal strItemName As String, ByVal blnNULL As Boolean)
            Dim objAddSearchItemInfo As New Info.CSearchItemInfo
            With objAddSearchItemInfo
                If strItemName = "" Then
                    .ItemName = ""
                Else
                    .ItemName = strItemName
                End If
                .NULL = blnNULL
            End With
            MyBase.List.Add(objAddSearchItemInfo)
        End Sub
        ''' <summary>
        ''' Out-of-range indexes are silently ignored instead of raising an error.
        ''' </summary>
        Friend Sub Remove(ByVal intIndex As Integer)
            If (intIndex > Count - 1 Or intIndex < 0) Then
                Exit Sub
            End If
            List.RemoveAt(intIndex)
        End Sub
        Friend Default ReadOnly Property Item(ByVal intIndex As Integer) As Info.CSearchItemInfo
            Get
                Return CType(List(intIndex), Info.CSearchItemInfo)
            End Get
        End Property
        Public Sub New()
        End Sub
    End Class

End Namespace

Namespace Utility.SearchItem.Info

    Friend Class CSearchItemInfo

        Friend ItemName As String
        ''' <summary>
        ''' When True, a record can still be kept while this item's value is missing.
        ''' </summary>
        Friend NULL As Boolean

        Public Sub New()
        End Sub
    End Class

End Namespace

Namespace Utility

    Friend Class StructuredText

#Region " 定数 "
        Public Const ITEM_NAME_INTERNET As String = "InternetAddress"
        Public Const ITEM_NAME_EMAIL As String = "MailAddress"
        Public Const ITEM_NAME_LASTNAME As String = "LastName"
        Public Const ITEM_NAME_FIRSTNAME As String = "FirstName"
        Public Const ITEM_NAME_OFFICEFAXNO As String = "OfficeFAXPhoneNumber"
        Public Const ITEM_NAME_HOMEFAXNO As String = "HomeFAXPhoneNumber"
        Public Const ITEM_NAME_ORGANIZATION As String = "OU"
        Public Const ITEM_NAME_DEPARTMENT As String = "Department"
        Public Const ITEM_NAME_TYPE As String = "Type"
#End Region


#Region " プロパティ "

        Private myDelimiter As Integer
        Friend Property Delimiter() As Integer
            Get
                Return myDelimiter
            End Get
            Set(ByVal Value As Integer)
                myDelimiter = Value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Returns 9 when the input is Nothing, when no line contains the delimiter, or on any
        ''' exception; returns 1 when no complete record remains; otherwise returns 0 and fills
        ''' strDataArry(item, record). Example: items LastName (NULL False) and MailAddress (NULL
        ''' True), with lines "lastname: A", a delimiter line, "MailAddress: b" and a delimiter
        ''' line. Column 0 is complete, so a new column is added. Column 1 lacks LastName, so it is
        ''' blanked. At the end that column is dropped, leaving one record.
        ''' </summary>
        Friend Function ToArray(ByVal strStructuredText() As String, ByVal objSearchItemDataCollection As SearchItem.CSearchItemDataCollection, ByRef strDataArry(,) As String) As Integer
            Dim intLoop1 As Integer
            Dim intLoop2 As Integer
            Try
                If strStructuredText Is Nothing Then
                    strDataArry = Nothing
                    Return 9
                End If
                ' A text with no delimiter line at all is rejected as not structured.
                Dim strIsDelimiterFlag As Boolean = False
                For intLoop1 = 0 To strStructuredText.GetUpperBound(0)
                    If strStructuredText(intLoop1).IndexOf(Chr(myDelimiter)) >= 0 Then
                        strIsDelimiterFlag = True
                        Exit For
                    End If
                Next
                If Not strIsDelimiterFlag Then
                    strDataArry = Nothing
                    Return 9
                End If
                ' New cells are Nothing, which VB's = "" comparison treats as empty, so
                ' chkLastEditDataArray sees unset items as blank.
                ReDim strDataArry(objSearchItemDataCollection.Count - 1, 0)
                For intLoop1 = 0 To strStructuredText.GetUpperBound(0)
                    If strStructuredText(intLoop1).IndexOf(Chr(myDelimiter)) >= 0 Then
                        ' A complete record is kept by opening a new column; an incomplete one is
                        ' blanked and its column is reused for the next record.
                        If chkLastEditDataArray(objSearchItemDataCollection, strDataArry) Then
                            ReDim Preserve strDataArry(objSearchItemDataCollection.Count - 1, strDataArry.GetUpperBound(1) + 1)
                        Else
                            For intLoop2 = 0 To strDataArry.GetUpperBound(0)
                                strDataArry(intLoop2, strDataArry.GetUpperBound(1)) = ""
                            Next
                        End If
                    Else
                        ' Only lines without the delimiter are read as values, so a line holding
                        ' both the delimiter and a name is treated purely as a separator.
                        For intLoop2 = 0 To objSearchItemDataCollection.Count - 1
                            ' The match is case-insensitive and only at the start of the line; the
                            ' value is everything after the first colon, trimmed. A later matching
                            ' line overwrites an earlier one in the same record.
                            If strStructuredText(intLoop1).ToUpper.IndexOf(New String((objSearchItemDataCollection.Item(intLoop2).ItemName & ":").ToUpper.ToCharArray)) = 0 Then
                                strDataArry(intLoop2, strDataArry.GetUpperBound(1)) = strStructuredText(intLoop1).Substring(strStructuredText(intLoop1).IndexOf(":"c) + 1).Trim
                            End If
                        Next
                    End If
                Next
                ' Text after the last delimiter forms a final record; if it is incomplete or all
                ' blank, its column is removed, or the result becomes Nothing when it was the only
                ' column.
                If Not chkLastEditDataArray(objSearchItemDataCollection, strDataArry) Then
                    If strDataArry.GetUpperBound(1) = 0 Then
                        strDataArry = Nothing
                    Else
                        ReDim Preserve strDataArry(objSearchItemDataCollection.Count - 1, strDataArry.GetUpperBound(1) - 1)
                    End If
                End If
                If strDataArry Is Nothing Then
                    Return 1
                End If
                Return 0
            Catch ex As Exception
                strDataArry = Nothing
                Return 9
            End Try
        End Function
        ''' <summary>
        ''' Checks the current last column: returns True only when every item with NULL False has a
        ''' value and at least one item has a value, so an all-blank column is never kept, even when
        ''' every item allows empties.
        ''' </summary>
        Private Function chkLastEditDataArray(ByVal objSearchItemDataCollection As SearchItem.CSearchItemDataCollection, ByRef strDataArry(,) As String) As Boolean
            Dim blnSetCheck As Boolean
            Dim blnNULL As Boolean = True
            Dim intLoop1 As Integer
            For intLoop1 = 0 To objSearchItemDataCollection.Count - 1
                If strDataArry(intLoop1, strDataArry.GetUpperBound(1)) = "" Then
                    If objSearchItemDataCollection.Item(intLoop1).NULL = False Then
                        blnSetCheck = True
                    End If
                Else
                    blnNULL = False
                End If
            Next
            If blnSetCheck Or blnNULL Then
                Return False
            End If
            Return True
        End Function
    End Class

End Namespace
