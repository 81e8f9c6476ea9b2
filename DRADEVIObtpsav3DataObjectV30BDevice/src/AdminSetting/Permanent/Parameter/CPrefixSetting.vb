' Represents one indexed prefix entry plus an edit state that records how the entry has changed,
' serialized to XML under the XmlType namespace. Copy carries the edit state across, but Equals
' compares only Index and Prefix, so equality reflects content and not edit state. IsEdited sorts
' the edit state into pending changes and IsError sorts it into error cases. The containing
' collection combines both across its entries.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common

Namespace AdminSetting.Permanent.Parameter
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPrefixSetting
        Private myIndex As String = ""
        Private myPrefix As String = ""
        ''' <summary>
        ''' Starts as NotRegistered, which both IsEdited and IsError report as False.
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered

        Public Property Index() As String
            Set(ByVal value As String)
                myIndex = value
            End Set
            Get
                Return myIndex
            End Get
        End Property

        Public Property Prefix() As String
            Set(ByVal value As String)
                myPrefix = value
            End Set
            Get
                Return myPrefix
            End Get
        End Property

        Public Property EditFlag() As CEnumDefine.EEditFlag
            Set(ByVal value As CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
            Get
                Return myEditFlag
            End Get
        End Property

        Public Function Copy() As CPrefixSetting
            Dim objInfoCopy As New CPrefixSetting
            With objInfoCopy
                .Index = Index
                .Prefix = Prefix
                .EditFlag = EditFlag
            End With

            Return objInfoCopy
        End Function

        ''' <summary>
        ''' EditFlag is not compared, so an entry marked Modified equals an unchanged one with the
        ''' same Index and Prefix text. Strings are compared case-sensitively, and objInfo must not
        ''' be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPrefixSetting) As Boolean
            With objInfo
                If Not Index.Equals(.Index) Then Return False
                If Not Prefix.Equals(.Prefix) Then Return False
            End With
            Return True
        End Function

        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified _
                    , CEnumDefine.EEditFlag.Appended _
                    , CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError _
                    , CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Blanks only Prefix. Index and EditFlag keep their values, so the entry keeps its slot
        ''' and its edit state.
        ''' </summary>
        Public Sub ClearData()
            Prefix = ""
        End Sub

    End Class
End Namespace
