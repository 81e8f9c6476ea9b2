' Groups a list of fax sender entries with a Default string that starts as "1". Copy duplicates
' the list through CFaxSenderInfoList.Copy, and Equals checks Default before the list.
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.Parameter

Namespace AdminSetting.Permanent.Parameter

    Public Class CFaxSender
        Private myFaxSenderInfoList As CFaxSenderInfoList
        Private myDefault As String

        ''' <summary>
        ''' The list is written as an unqualified element that wraps one unqualified FaxSenderInfo
        ''' element per CFaxSenderInfo item.
        ''' </summary>
        <XmlArray(Form:=XmlSchemaForm.Unqualified), XmlArrayItem(ElementName:="FaxSenderInfo", _
        Type:=GetType(CFaxSenderInfo), Form:=XmlSchemaForm.Unqualified)> _
        Public Property FaxSenderInfoList() As CFaxSenderInfoList
            Get
                Return myFaxSenderInfoList
            End Get
            Set(ByVal value As CFaxSenderInfoList)
                myFaxSenderInfoList = value
            End Set
        End Property

        ''' <summary>
        ''' XML uses the name Default, so renaming this property does not change the serialized
        ''' form.
        ''' </summary>
        <XmlElement(ElementName:="Default")> _
        Public Property DefaultVal() As String
            Get
                Return myDefault
            End Get
            Set(ByVal value As String)
                myDefault = value
            End Set
        End Property

        Public Sub New()
            myFaxSenderInfoList = New CFaxSenderInfoList
            myDefault = "1"
        End Sub

        Public Function Copy() As CFaxSender
            Dim returnValue As New CFaxSender

            With returnValue
                .DefaultVal = DefaultVal
                .FaxSenderInfoList = FaxSenderInfoList.Copy
            End With

            Return returnValue
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, and the list comparison is left to
        ''' CFaxSenderInfoList.Equals. DefaultVal is compared ordinally, so "1" and "01" differ
        ''' here.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CFaxSender) As Boolean
            With objInfo
                If DefaultVal.Equals(.DefaultVal) = False Then Return False
                If FaxSenderInfoList.Equals(.FaxSenderInfoList) = False Then Return False
            End With

            Return True
        End Function
    End Class

End Namespace
