' Records four tray priority strings, for copy, print, fax and print list output, all starting
' empty. Values are stored and compared as given, with no check against any allowed set. Copy
' duplicates all four, and Equals compares them in a fixed order.
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Output Tray Priority Class for parameter of permanent value
    ''' </summary>
    ''' <remarks></remarks>
    Public Class COutputTrayPriority

        ''' <summary>
        ''' The field myCopy backs the property CopyInfo; the class cannot also have a property
        ''' named Copy, because that name belongs to its Copy function.
        ''' </summary>
        Private myCopy As String
        ''' <summary>Set/Get CopyInfo</summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property CopyInfo() As String
            Get
                Return Me.myCopy
            End Get
            Set(ByVal value As String)
                Me.myCopy = value
            End Set
        End Property

        Private myPrint As String
        ''' <summary>Set/Get Print</summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property Print() As String
            Get
                Return Me.myPrint
            End Get
            Set(ByVal value As String)
                Me.myPrint = value
            End Set
        End Property

        Private myFax As String
        ''' <summary>Set/Get Fax</summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property Fax() As String
            Get
                Return Me.myFax
            End Get
            Set(ByVal value As String)
                Me.myFax = value
            End Set
        End Property

        Private myPrintList As String
        ''' <summary>Set/Get PrintList</summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property PrintList() As String
            Get
                Return Me.myPrintList
            End Get
            Set(ByVal value As String)
                Me.myPrintList = value
            End Set
        End Property

        ''' <summary>
        ''' constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Empty strings rather than Nothing let Equals call String.Equals on every member of a
            ' new object.
            Me.myCopy = ""
            Me.myPrint = ""
            Me.myFax = ""
            Me.myPrintList = ""
        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns>COutputTrayPriority</returns>
        ''' <remarks></remarks>
        Public Function Copy() As COutputTrayPriority
            Dim obj As New COutputTrayPriority
            With obj
                ' Strings are immutable, so sharing them gives the copy no state that later edits
                ' could change.
                .CopyInfo = Me.CopyInfo
                .Print = Me.Print
                .Fax = Me.Fax
                .PrintList = Me.PrintList
            End With
            Return obj
        End Function

        ''' <summary>
        ''' compare
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>boolean</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As COutputTrayPriority) As Boolean
            With objInfo
                ' Ordinal, case-sensitive, and ended by the first mismatch; objInfo must not be
                ' Nothing, and neither may any of the four strings on this side.
                If Me.CopyInfo.Equals(.CopyInfo) = False Then
                    Return False
                End If
                If Me.Print.Equals(.Print) = False Then
                    Return False
                End If
                If Me.Fax.Equals(.Fax) = False Then
                    Return False
                End If
                If Me.PrintList.Equals(.PrintList) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
