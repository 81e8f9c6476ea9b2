' Describes one operation entry as three strings (an index, a type and an enable flag), so
' XmlSerializer writes each of them as text. The OperationType_ constants name the operation types
' for Type, but the setter does not check values against them. IsEnable is an XmlIgnore Boolean
' view over the same field as Enable, so setting either one changes what the other reads. Copy and
' the typed Equals let callers duplicate and compare entries, as COperationList does.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
    Public Class COperation
        Private myIndex As String
        Private myType As String
        Private myEnable As String

        Public Const OperationType_PrintJob As String = "PrintJob"
        Public Const OperationType_ValidateJob As String = "ValidateJob"
        Public Const OperationType_CancelJob As String = "CancelJob"
        Public Const OperationType_GetJobAttributes As String = "GetJobAttributes"
        Public Const OperationType_GetJobs As String = "GetJobs"
        Public Const OperationType_GetPrinterAttributes As String = "GetPrinterAttributes"

        Public Sub New()
            myIndex = ""
            myType = ""
            ' Assigning the Boolean False to the String field stores the text "False" through VB's
            ' implicit conversion, so a new entry's Enable reads "False".
            myEnable = False
        End Sub

        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Function Copy() As COperation
            Dim tmp As New COperation
            With tmp
                .Index = Me.Index
                .Type = Me.Type
                .Enable = Me.Enable
            End With
            Return tmp
        End Function

        ''' <summary>
        ''' Checks Index, Type and Enable in turn with ordinal String.Equals and stops at the first
        ''' mismatch. A Nothing argument or a Nothing field in this instance raises
        ''' NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COperation) As Boolean
            With CType(objInfo, COperation)
                If Me.Index.Equals(.Index) = False Then
                    Return False
                End If
                If Me.Type.Equals(.Type) = False Then
                    Return False
                End If
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Reading converts the Enable text to Boolean: "True" and "False" work, and other text
        ''' throws InvalidCastException. Writing stores "True" or "False".
        ''' </summary>
        <XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                Return myEnable
            End Get
            Set(ByVal Value As Boolean)
                myEnable = Value
            End Set
        End Property
    End Class

End Namespace
