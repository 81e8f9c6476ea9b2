' Holds a hard disk's existence flag, status and rescue text as strings for XML serialization,
' with a Boolean view over the existence flag. Exist and IsExist read and write the same field, so
' they always reflect one value; Copy and Equals use only the string form.
Option Explicit On
Option Strict On
Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus
    <XmlType(Namespace:="DataObjectV74.Device.AdminInfo.PartStatus")> _
    Public Class CHdd

#Region "Member"
        ''' <summary>
        ''' Starts as Boolean.TrueString, so a new instance reports IsExist as True before anything
        ''' is set.
        ''' </summary>
        Private myExist As String = Boolean.TrueString

        Private myStatus As String = ""

        Private myTemporaryRescue As String = ""

#End Region

#Region "Property"
        Public Property Exist() As String
            Get
                Return myExist
            End Get
            Set(ByVal value As String)
                myExist = value
            End Set
        End Property

        Public Property Status() As String
            Get
                Return myStatus
            End Get
            Set(ByVal value As String)
                myStatus = value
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

        ''' <summary>
        ''' XmlIgnore keeps this computed view out of the XML, so only Exist is serialized. Nothing
        ''' or an empty string gives False. Otherwise the text is upper-cased and matched against
        ''' "TRUE", so "true", "True" and "TRUE" give True, while "1" or "yes" give False.
        ''' </summary>
        <XmlIgnore()> Public Property IsExist As Boolean
            Get
                If String.IsNullOrEmpty(myExist) Then
                    Return False
                End If

                If Me.myExist.ToUpper().Equals(Boolean.TrueString.ToUpper()) Then
                    Return True

                End If
                Return False

            End Get
            Set(value As Boolean)
                ' CStr of a Boolean writes "True" or "False", the same text the getter reads back.
                Me.myExist = CStr(value)
            End Set
        End Property
#End Region

#Region "Constructor"
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region "Instance"
        Public Function Copy() As CHdd
            Dim theNew As New CHdd()
            With theNew
                .Exist = Exist
                .Status = Status
                .TemporaryRescue = TemporaryRescue

            End With
            Return theNew
        End Function

        ''' <summary>
        ''' Compares case-sensitively, so instances whose Exist values are "true" and "True" are
        ''' unequal even though IsExist is True for both. The argument must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CHdd) As Boolean
            Dim du As CHdd = objInfo
            With du
                If Exist.Equals(du.Exist) = False Then
                    Return False
                End If

                If Status.Equals(du.Status) = False Then
                    Return False
                End If

                If TemporaryRescue.Equals(du.TemporaryRescue) = False Then
                    Return False
                End If

            End With
            Return True
        End Function
#End Region ' Instance

    End Class

End Namespace
