' Holds a part status made of four string fields, serialized by XmlSerializer under the PartStatus
' namespace. Copy builds a new object by assigning each field, and Equals compares the four values
' in declaration order.
Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus
    <XmlType(Namespace:="DataObjectV30B.Device.AdminInfo.PartStatus")> _
    Public Class CAdfStatus
        ''' <summary>
        ''' All four fields start as empty strings, so a new instance can go through Equals without
        ''' every property being set first.
        ''' </summary>
        Private myType As String = ""
        Private myPaperExist As String = ""
        Private myOpen As String = ""
        Private myTemporaryRescue As String = ""

        Public Property [Type] As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        ''' <summary>
        ''' PaperExist and Open hold whatever text the caller supplies; no value is checked or
        ''' converted.
        ''' </summary>
        Public Property PaperExist As String
            Get
                Return myPaperExist
            End Get
            Set(ByVal Value As String)
                myPaperExist = Value
            End Set
        End Property

        Public Property Open As String
            Get
                Return myOpen
            End Get
            Set(ByVal Value As String)
                myOpen = Value
            End Set
        End Property

        Public Property TemporaryRescue As String
            Get
                Return myTemporaryRescue
            End Get
            Set(ByVal Value As String)
                myTemporaryRescue = Value
            End Set
        End Property

        '********************************************************************************
        'Function parameters:CAdfStatus.Copy()
        '   Return Type :  CAdfStatus
        '   Comment:copy the AdfStatus information
        '   date:        201011
        '********************************************************************************
        Public Function Copy() As CAdfStatus
            ' Copy sets each of the four properties; any property not assigned here would keep its
            ' empty default in the copy.
            Dim _Info As New CAdfStatus
            With _Info
                .Type = Me.Type
                .PaperExist = Me.PaperExist
                .Open = Me.Open
                .TemporaryRescue = Me.TemporaryRescue
            End With
            Return _Info
        End Function

        '********************************************************************************
        'Function parameters:CAdfStatus.Equals(ByVal _Info As CAdfStatus)
        '   Return Type :  Boolean
        '   Comment:compare if the data of this object is the same with the data of _Info 
        '   date:        201011
        '********************************************************************************
        Public Function Equals(ByVal objInfo As CAdfStatus) As Boolean
            ' The comparison is ordinal and case-sensitive and stops at the first difference. For
            ' example, Open "1" against "0" returns False without checking TemporaryRescue.
            ' objInfo must not be Nothing.
            With objInfo
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.PaperExist.Equals(.PaperExist) Then Return False
                If Not Me.Open.Equals(.Open) Then Return False
                If Not Me.TemporaryRescue.Equals(.TemporaryRescue) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
