' Holds a key number and a lock value, both as strings, for XML serialization under the XmlType
' namespace. Copy and Equals work field by field.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common

Namespace AdminSetting.Permanent.Parameter
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CProtectCopyProgram
        ''' <summary>
        ''' Both fields start as empty strings, so Equals can call String.Equals on them unless a
        ''' caller assigns Nothing.
        ''' </summary>
        Private myKeyNo As String = ""
        Private myLock As String = ""

        Public Property KeyNo() As String
            Set(ByVal Value As String)
                myKeyNo = Value
            End Set
            Get
                Return myKeyNo
            End Get
        End Property
        Public Property Lock() As String
            Set(ByVal Value As String)
                myLock = Value
            End Set
            Get
                Return myLock
            End Get
        End Property

        Public Function Copy() As CProtectCopyProgram
            Dim objInfoCopy As New CProtectCopyProgram
            With objInfoCopy
                .KeyNo = KeyNo
                .Lock = Lock
            End With

            Return objInfoCopy
        End Function

        ''' <summary>
        ''' Both values are compared case-sensitively, and the first mismatch returns False. The
        ''' argument must not be Nothing, because its members are read without a check.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CProtectCopyProgram) As Boolean
            With objInfo
                If Not KeyNo.Equals(.KeyNo) Then Return False
                If Not Lock.Equals(.Lock) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
