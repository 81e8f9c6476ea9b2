' Holds an administrator's name, internal telephone and address as three strings, shaped for XML
' serialization under the type namespace given below. A new instance starts with every field set
' to an empty string. Copy builds an independent instance field by field. Equals compares the
' three fields in order, so a caller can copy a setting, edit the copy, and later use Equals to
' see whether anything changed.
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' 管理員資訊
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent")> _
    Public Class CAdmin
        Private myName As String
        Private myInternalTelephone As String
        Private myAddress As String

        ''' <summary>
        ''' 管理者姓名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property
        ''' <summary>
        ''' 內線電話
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property InternalTelephone() As String
            Get
                Return myInternalTelephone
            End Get
            Set(ByVal value As String)
                myInternalTelephone = value
            End Set
        End Property
        ''' <summary>
        ''' 管理者E-Mail地址
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Address() As String
            Get
                Return myAddress
            End Get
            Set(ByVal value As String)
                myAddress = value
            End Set
        End Property


        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Sub New()
            ' Starting from empty strings rather than Nothing lets Equals call String.Equals on
            ' each field of a freshly built object without a null check.
            myName = ""                           '管理者姓名
            myInternalTelephone = "" '內線電話
            myAddress = "" '管理者E-Mail地址
        End Sub

        ''' <summary>
        ''' 複製物件
        ''' </summary>
        ''' <returns>回傳複製物件</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAdmin
            Dim objInfo As New CAdmin

            With objInfo
                ' Strings are immutable, so assigning the same reference is enough to make the
                ' copy independent.
                .Name = Me.Name
                .InternalTelephone = Me.InternalTelephone
                .Address = Me.Address
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, and neither object may hold Nothing in any of the three
        ''' fields, because each comparison dereferences them directly. String.Equals is ordinal and
        ''' case-sensitive, so "Admin" and "admin" count as different and the method returns False
        ''' at that field.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAdmin) As Boolean

            With objInfo
                If Not Me.Name.Equals(.Name) Then
                    Return False
                End If
                If Not Me.InternalTelephone.Equals(.InternalTelephone) Then
                    Return False
                End If
                If Not Me.Address.Equals(.Address) Then
                    Return False
                End If
            End With
            Return True

        End Function
    End Class
End Namespace
