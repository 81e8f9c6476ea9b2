' Plug-in 169 compiles this file too, with GSMIOPPH10PLUGIN defined: there CListView is its list-view class, which holds the column classes.
#If GSMIOPPH10PLUGIN Then
Namespace MainControl
Partial Public Class CListView
#Else
Namespace MainControl.CListView
#End If

    ''' <summary>
    ''' ListView Column class
    ''' </summary>
    Public Class CListColumn

#Region "Declaration"

        ''' <summary>Keeps Title of the column</summary>
        Private myHeaderTitle As String
        ''' <summary>Keeps Width of the column</summary>
        Private myColumnWidth As Integer
        ''' <summary>Keeps Alignment of the column title</summary>
        Private myTitleAlignment As HorizontalAlignment
        ''' <summary>Keeps Column Header Object of the column</summary>
        Private myColumnHeader As ColumnHeader
        ''' <summary>Keeps No of Column</summary>
        Private myItemNo As Integer
        ''' <summary>Hide/Show Column</summary>
        Private myColumnVisible As Boolean
#End Region

#Region "Propertiy"

        ''' <summary>
        ''' None of the setters update myColumnHeader. Changing a value after construction leaves
        ''' ColumnHeader with the constructor's values.
        ''' </summary>
        Public Property HeaderTitle() As String
            Get
                Return Me.myHeaderTitle
            End Get
            Set(ByVal value As String)
                myHeaderTitle = value
            End Set
        End Property

        Public Property ColumnWidth() As Integer
            Get
                Return Me.myColumnWidth
            End Get
            Set(ByVal value As Integer)
                myColumnWidth = value
            End Set
        End Property

        Public Property TitleAlignment() As HorizontalAlignment
            Get
                Return Me.myTitleAlignment
            End Get
            Set(ByVal value As HorizontalAlignment)
                myTitleAlignment = value
            End Set
        End Property

        Public Property ColumnHeader() As ColumnHeader
            Get
                Return Me.myColumnHeader
            End Get
            Set(ByVal value As ColumnHeader)
                myColumnHeader = value
            End Set
        End Property

        Public Property ColumnVisible() As Boolean
            Get
                Return Me.myColumnVisible
            End Get
            Set(ByVal value As Boolean)
                myColumnVisible = value
            End Set
        End Property

        Public Property ItemNo() As Integer
            Get
                Return Me.myItemNo
            End Get
            Set(ByVal value As Integer)
                myItemNo = value
            End Set
        End Property

#End Region

#Region "Constructor"

        ''' <summary>
        ''' Stores the column settings and builds a ColumnHeader from them once. The column is
        ''' visible unless blnColumnVisible is False.
        ''' </summary>
        Public Sub New(ByVal intItemNo As Integer, ByVal strHeader As String, ByVal intWidth As Integer, ByVal objHorizontalAlignment As HorizontalAlignment, Optional ByVal blnColumnVisible As Boolean = True)

            myItemNo = intItemNo

            myHeaderTitle = strHeader
            myColumnWidth = intWidth
            myTitleAlignment = objHorizontalAlignment

            myColumnHeader = New ColumnHeader()
            With myColumnHeader
                .Text = myHeaderTitle
                .Width = myColumnWidth
                .TextAlign = myTitleAlignment
            End With

            myColumnVisible = blnColumnVisible

        End Sub

#End Region

#Region "Method"

        Public Function Copy() As CListColumn
            ' The constructor always makes the column visible, so visibility is copied afterwards.
            ' ColumnHeader is the same object, shared with the original.
            Dim objNew As New CListColumn(Me.ItemNo, Me.HeaderTitle, Me.ColumnWidth, Me.TitleAlignment)
            With objNew
                .ColumnVisible = Me.ColumnVisible
                .ColumnHeader = Me.ColumnHeader
            End With
            Return objNew
        End Function

        Public Overloads Function Equals(ByVal objInfo As CListColumn) As Boolean
            ' objInfo and Me.HeaderTitle must not be Nothing, or this throws
            ' NullReferenceException.
            With objInfo
                If Not Me.ItemNo.Equals(.ItemNo) Then
                    Return False
                End If
                If Not Me.HeaderTitle.Equals(.HeaderTitle) Then
                    Return False
                End If
                If Not Me.ColumnWidth.Equals(.ColumnWidth) Then
                    Return False
                End If

                If Not Me.TitleAlignment.Equals(.TitleAlignment) Then
                    Return False
                End If

                If Not Me.ColumnVisible.Equals(.ColumnVisible) Then
                    Return False
                End If

                ' ColumnHeader is compared by reference. A Copy therefore equals its source, but
                ' two columns built separately with the same values do not.
                If Not Me.ColumnHeader.Equals(.ColumnHeader) Then
                    Return False
                End If

            End With
            Return True
        End Function

        ''' <summary>
        ''' Hidden columns are skipped, so later columns move left in the ListView. A new header is
        ''' built from the stored values; myColumnHeader is not added.
        ''' </summary>
        Public Sub AddColumn(ByRef objHeaderCollection As ListView.ColumnHeaderCollection)
            If Me.myColumnVisible Then
                objHeaderCollection.Add(Me.myHeaderTitle, Me.myColumnWidth, Me.myTitleAlignment)
            End If
        End Sub

#End Region

    End Class
#If GSMIOPPH10PLUGIN Then
End Class
#End If
End Namespace
