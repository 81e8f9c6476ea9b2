' Holds one feed tray's status for XML serialization: text fields plus a nested paper-size object.
' Copy and Equals each walk the same seven properties, so a property added to the class but left
' out of either is lost on copy or ignored in comparison. Every string field starts as an empty
' string, so the calls Equals makes on them never meet Nothing unless a caller assigns Nothing.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus
    ''' <summary>
    ''' Sets the XML type namespace that XmlSerializer writes for this class; changing it changes
    ''' the shape that readers of serialized data expect.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.AdminInfo.PartStatus")> _
    Public Class CFeedTrayStatus

#Region "Member"
        Private myType As String = ""

        Private myName As String = ""

        Private myPaperStatus As String = ""

        ''' <summary>
        ''' Created up front so PaperSize is never Nothing on a new instance, because Copy and
        ''' Equals call members on it without a check.
        ''' </summary>
        Private myPaperSize As New CTrayStatusPaperSize

        Private myPaperType As String = ""

        Private myRemain As String = ""

        Private myTemporaryRescue As String = ""

#End Region

#Region "Property"
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        Public Property PaperStatus() As String
            Get
                Return myPaperStatus
            End Get
            Set(ByVal value As String)
                myPaperStatus = value
            End Set
        End Property

        ''' <summary>
        ''' Copy and Equals both dereference this value, so assigning Nothing here makes them fail.
        ''' </summary>
        Public Property PaperSize() As CTrayStatusPaperSize
            Get
                Return myPaperSize
            End Get
            Set(ByVal value As CTrayStatusPaperSize)
                myPaperSize = value
            End Set
        End Property

        Public Property PaperType() As String
            Get
                Return myPaperType
            End Get
            Set(ByVal value As String)
                myPaperType = value
            End Set
        End Property

        Public Property Remain() As String
            Get
                Return myRemain
            End Get
            Set(ByVal value As String)
                myRemain = value
            End Set
        End Property

        Public Property TemporaryRescue() As String
            Get
                Return myTemporaryRescue
            End Get
            Set(ByVal value As String)
                myTemporaryRescue = value
            End Set
        End Property

#End Region

#Region "Constructor"
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region "Instance"

        Public Function Copy() As CFeedTrayStatus
            Dim theNew As New CFeedTrayStatus()
            With theNew
                .Type = Type
                .Name = Name
                .PaperStatus = PaperStatus
                ' Strings are immutable and can be shared, but the paper size is an object, so the
                ' copy takes the result of its own Copy method rather than this field's reference.
                .PaperSize = PaperSize.Copy()
                .PaperType = PaperType
                .Remain = Remain
                .TemporaryRescue = TemporaryRescue

            End With
            Return theNew
        End Function

        ''' <summary>
        ''' Overloads rather than overrides Object.Equals, so it runs only when the argument is
        ''' typed as CFeedTrayStatus; list lookups still use reference equality. Strings compare
        ''' case-sensitively, so "A4" and "a4" differ. The argument must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CFeedTrayStatus) As Boolean
            Dim du As CFeedTrayStatus = objInfo
            With du
                If Type.Equals(du.Type) = False Then
                    Return False
                End If

                If Name.Equals(du.Name) = False Then
                    Return False
                End If

                If PaperStatus.Equals(du.PaperStatus) = False Then
                    Return False
                End If

                ' Equality of the nested paper size is left to that type's own Equals.
                If PaperSize.Equals(du.PaperSize) = False Then
                    Return False
                End If

                If PaperType.Equals(du.PaperType) = False Then
                    Return False
                End If

                If Remain.Equals(du.Remain) = False Then
                    Return False
                End If

                If TemporaryRescue.Equals(du.TemporaryRescue) = False Then
                    Return False
                End If

            End With
            Return True
        End Function
#End Region

    End Class

End Namespace
