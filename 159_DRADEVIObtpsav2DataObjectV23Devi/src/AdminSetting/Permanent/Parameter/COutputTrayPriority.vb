' Holds output tray priority values for four job kinds (copy, print, fax and print list), each as
' a string that starts empty. Copy transfers the four strings into a new instance. Equals compares
' them in that order and returns False at the first mismatch.
Option Strict On
Option Explicit On

Namespace AdminSetting.Permanent.Parameter
    <Global.System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class COutputTrayPriority

#Region "Constructor"
        Public Sub New()
        End Sub
#End Region

#Region "Property"
        ''' <summary>
        ''' The copy value is exposed as CopyInfo, since in Visual Basic a property named Copy could
        ''' not coexist with the Copy method.
        ''' </summary>
        Private myCopy As String = ""
        Private myPrint As String = ""
        Private myFax As String = ""
        Private myPrintList As String = ""

        ''' <summary>Copy</summary>
        Public Property CopyInfo() As String
            Get
                Return myCopy
            End Get
            Set(ByVal value As String)
                myCopy = value
            End Set
        End Property
        ''' <summary>Print</summary>
        Public Property Print() As String
            Get
                Return myPrint
            End Get
            Set(ByVal value As String)
                myPrint = value
            End Set
        End Property
        ''' <summary>Fax</summary>
        Public Property Fax() As String
            Get
                Return myFax
            End Get
            Set(ByVal value As String)
                myFax = value
            End Set
        End Property
        ''' <summary>Print List</summary>
        Public Property PrintList() As String
            Get
                Return myPrintList
            End Get
            Set(ByVal value As String)
                myPrintList = value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' Copy content of Current parameter instance to other instance.
        ''' </summary>
        ''' <returns>Other instance of COutputTrayPriority</returns>
        Public Function Copy() As COutputTrayPriority
            Dim newObj As New COutputTrayPriority
            With newObj
                ' CopyInfo here is the tray value for copy jobs, not the Copy method.
                .CopyInfo = CopyInfo
                .Print = Print
                .Fax = Fax
                .PrintList = PrintList
            End With
            Return newObj
        End Function

#Region "Compare"
        Public Overloads Function Equals(ByVal objInfo As COutputTrayPriority) As Boolean
            ' Precondition: objInfo is not Nothing. The comparisons are ordinal and
            ' case-sensitive, and a Nothing field on this instance would throw.
            With objInfo
                If Not CopyInfo.Equals(.CopyInfo) Then
                    Return False
                End If
                If Not Print.Equals(.Print) Then
                    Return False
                End If
                If Not Fax.Equals(.Fax) Then
                    Return False
                End If
                If Not PrintList.Equals(.PrintList) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region
#End Region

    End Class
End Namespace
