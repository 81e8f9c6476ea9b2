Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>This class have Output Tray Priority information.</summary>
    Public Class COutputTrayPriority

#Region "Member"
        ''' <summary>Copy</summary>
        Private myCopy As String = ""
        ''' <summary>Print</summary>
        Private myPrint As String = ""
        ''' <summary>Fax</summary>
        Private myFax As String = ""
        ''' <summary>PrintList</summary>
        Private myPrintList As String = ""
#End Region

#Region "Property Set/Get Area"
        ''' <summary>Copy</summary>
        Public Property CopyInfo() As String
            Get
                ' The property is named CopyInfo because VB does not allow a property and the Copy
                ' method to share a name in one class. XmlSerializer writes it under the property
                ' name CopyInfo, while the field stays myCopy.
                Return Me.myCopy
            End Get
            Set(ByVal Value As String)
                Me.myCopy = Value
            End Set
        End Property

        ''' <summary>Print</summary>
        Public Property Print() As String
            Get
                Return Me.myPrint
            End Get
            Set(ByVal Value As String)
                Me.myPrint = Value
            End Set
        End Property

        ''' <summary>Fax</summary>
        Public Property Fax() As String
            Get
                Return Me.myFax
            End Get
            Set(ByVal Value As String)
                Me.myFax = Value
            End Set
        End Property

        ''' <summary>PrintList</summary>
        Public Property PrintList() As String
            Get
                Return Me.myPrintList
            End Get
            Set(ByVal Value As String)
                Me.myPrintList = Value
            End Set
        End Property
#End Region

#Region "Constructor and Destructor"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Constructor of COutputTrayPriority class.</summary>
        ''' -----------------------------------------------------------------------------
        Public Sub New()

        End Sub
#End Region

#Region "Method"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Create copy of instance.</summary>
        ''' <returns>
        '''     Copy of instance.</returns>
        ''' -----------------------------------------------------------------------------
        Public Function Copy() As COutputTrayPriority
            ' All four members are strings, so direct assignment gives an independent copy.
            Dim wkInstance As New COutputTrayPriority
            With wkInstance
                .CopyInfo = Me.CopyInfo
                .Print = Me.Print
                .Fax = Me.Fax
                .PrintList = Me.PrintList
            End With
            Return (wkInstance)
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Compare self and input value.</summary>
        ''' <param name="objInfo">
        '''     Target to compare.</param>
        ''' <returns>
        '''     Result of Compare. Same data: True, Other: False</returns>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As COutputTrayPriority) As Boolean
            ' objInfo and every member must not be Nothing. Fields are compared ordinally, and the
            ' first difference returns False.
            With objInfo
                If (Me.CopyInfo.Equals(.CopyInfo) = False) Then
                    Return (False)
                End If
                If (Me.Print.Equals(.Print) = False) Then
                    Return (False)
                End If
                If (Me.Fax.Equals(.Fax) = False) Then
                    Return (False)
                End If
                If (Me.PrintList.Equals(.PrintList) = False) Then
                    Return (False)
                End If
            End With

            Return (True)
        End Function
#End Region

    End Class
End Namespace
