Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' One dialling prefix entry: its index, the prefix text and an edit state used by the
    ''' collection's IsEdited and IsError.
    ''' </summary>
    <Global.System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPrefixSetting

#Region "CONSTRUCTOR"
        Public Sub New()

        End Sub
#End Region

#Region "PROPERTY"

        Private myIndex As String = ""
        Private myPrefix As String = ""
        ''' <summary>
        ''' A new entry starts as NotRegistered, so it counts as neither edited nor in error.
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered

        ''' <summary>
        ''' Index of prefix setting
        ''' </summary>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        ''' <summary>
        ''' Prefix setting value
        ''' </summary>
        Public Property Prefix() As String
            Get
                Return myPrefix
            End Get
            Set(ByVal value As String)
                myPrefix = value
            End Set
        End Property

        ''' <summary>
        ''' Indicate the edit methods of information
        ''' </summary>
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myEditFlag = value
            End Set
        End Property

#End Region

#Region "Method"
        ''' <summary>
        ''' Copy content of Current parameter instance to other instance.
        ''' </summary>
        ''' <returns>Other instance of CPrefixSetting</returns>
        Public Function Copy() As CPrefixSetting
            Dim newIPSetting As New CPrefixSetting

            With newIPSetting
                .Index = Me.Index
                .Prefix = Me.Prefix
                ' Copy carries EditFlag, even though Equals ignores it.
                .EditFlag = Me.EditFlag
            End With

            Return newIPSetting
        End Function

#Region "Compare"
        ''' <summary>Compare two parameter object</summary>
        ''' <param name="objInfo">Parameters to compare</param>
        ''' <returns>True: if the two parameters are same, FALSE when parameters are not</returns>
        Public Overloads Function Equals(ByVal objInfo As CPrefixSetting) As Boolean
            ' objInfo must not be Nothing. EditFlag is not compared, so entries that differ only
            ' in edit state are equal.
            With objInfo
                If Not Index.Equals(.Index) Then
                    Return False
                End If
                If Not Prefix.Equals(.Prefix) Then
                    Return False
                End If
            End With

            Return True
        End Function

#Region "Access Parameters"
        ''' <summary>
        ''' Indicate that this parameter was modified (edited)
        ''' </summary>
        Public Function IsEdited() As Boolean
            ' Modified, Appended and Deleted count as edits. Every other state returns False.
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' Indicate that this parameter existed error at name or Prefix
        ''' </summary>
        Public Function IsError() As Boolean
            ' OnError and OnErrorDuplicate count as errors. Every other state returns False.
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' Clear Prefix setting
        ''' </summary>
        Public Sub ClearData()
            ' Only the prefix text is cleared. Index and EditFlag keep their values.
            Prefix = ""
        End Sub

#End Region
#End Region
#End Region

    End Class
End Namespace
