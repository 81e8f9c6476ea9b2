' Holds three string settings, CopyInfo, Scan and Fax, shaped for XmlSerializer under the
' namespace in the XmlType attribute. The constructor starts every field as an empty string. Copy
' builds a separate instance with the same three values, and the typed Equals overload compares
' them field by field. Together they let an edited copy be checked against the object it came
' from.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")>
    Public Class CInitialMode
        Private myCopy As String
        Public Property CopyInfo() As String
            Get
                Return myCopy
            End Get
            Set(ByVal Value As String)
                myCopy = Value
            End Set
        End Property

        Private myScan As String
        Public Property Scan() As String
            Get
                Return myScan
            End Get
            Set(ByVal Value As String)
                myScan = Value
            End Set
        End Property

        Private myFax As String
        Public Property Fax() As String
            Get
                Return myFax
            End Get
            Set(ByVal Value As String)
                myFax = Value
            End Set
        End Property

        ''' <summary>
        ''' Empty strings rather than Nothing let Equals call String.Equals on each property of a
        ''' freshly built instance.
        ''' </summary>
        Public Sub New()
            myCopy = ""
            myScan = ""
            myFax = ""
        End Sub

        ''' <summary>
        ''' The values are immutable strings, so assigning them gives the new instance its own
        ''' values, and later edits to either object do not affect the other.
        ''' </summary>
        Public Function Copy() As CInitialMode
            Dim objInfo As New CInitialMode
            With objInfo
                .CopyInfo = CopyInfo
                .Scan = Scan
                .Fax = Fax
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' String.Equals makes each check ordinal and case-sensitive, so "On" and "on" differ.
        ''' Fields are checked in the order CopyInfo, Scan, Fax, and the first mismatch returns
        ''' False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CInitialMode) As Boolean
            With objInfo
                If Not CopyInfo.Equals(.CopyInfo) Then
                    Return False
                End If
                If Not Scan.Equals(.Scan) Then
                    Return False
                End If
                If Not Fax.Equals(.Fax) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
