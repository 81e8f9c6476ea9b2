' Per-field state for a text value shared by several edited records: Compare latches a mismatch
' and blanks the edit text, and Move copies the edit text to the list only when checked.
Imports System.Windows.Forms

Namespace GUI.Setting.Authentication.Parameter
    Public Class CTextBox
        Private myCheckState As CheckState = CheckState.Unchecked
        Private myEquals As Boolean = True

        Public Property CheckState() As CheckState
            Get
                Return Me.myCheckState
            End Get
            Set(MyVal As CheckState)
                Me.myCheckState = MyVal
            End Set
        End Property

        Public Property Equals() As Boolean
            Get
                Return Me.myEquals
            End Get
            Set(MyVal As Boolean)
                Me.myEquals = MyVal
            End Set
        End Property

        Public ReadOnly Property Enabled() As Boolean
            Get
                Return Me.myEquals
            End Get
        End Property

        ''' <summary>
        ''' The mismatch is sticky: once Equals is False, later calls leave strEdit alone. For
        ''' example, list "a" and edit "b" give edit "" and Equals False.
        ''' </summary>
        Public Sub Compare(ByRef strEdit As String, ByVal strList As String)
            If Me.myEquals Then
                If strList <> strEdit Then
                    strEdit = ""
                    Me.myEquals = False
                End If
            End If
        End Sub

        Public Sub Move(ByRef strEdit As String, ByRef strList As String)
            ' Unchecked and Indeterminate both leave strList unchanged.
            If Me.myCheckState = CheckState.Checked Then
                strList = strEdit
            End If
        End Sub
    End Class
End Namespace
