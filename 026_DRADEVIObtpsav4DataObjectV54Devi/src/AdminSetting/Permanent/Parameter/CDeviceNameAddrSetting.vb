' Holds a name and an address as two strings, with a field-by-field copy and comparison.
Namespace AdminSetting.Permanent.Parameter
    Public Class CDeviceNameAddrSetting
#Region "Field"

        Private myName As String
        Private myAddress As String

#End Region

#Region "Property"
        Public Property Name() As String
            Set(ByVal Value As String)
                myName = Value
            End Set
            Get
                Return myName
            End Get
        End Property

        Public Property Address() As String
            Set(ByVal Value As String)
                myAddress = Value
            End Set
            Get
                Return myAddress
            End Get
        End Property

#End Region

#Region "Constructor"
        Public Sub New()
            ' Both start empty rather than Nothing, so Equals can call Name.Equals and
            ' Address.Equals on a fresh object.
            myName = ""
            myAddress = ""
        End Sub
#End Region

#Region "Copy"
        ''' <summary>
        ''' 自身の複製を作成する
        ''' </summary>
        Public Function Copy() As CDeviceNameAddrSetting
            ' The copy is a separate object with the same string values, so setting a field on one
            ' leaves the other alone.
            Dim objNew As New CDeviceNameAddrSetting

            With objNew
                .Name = Me.Name
                .Address = Me.Address
            End With

            Return objNew

        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">対象オブジェクト</param>
        ''' <returns>一致時 True</returns>
        Public Overloads Function Equals(ByVal objInfo As CDeviceNameAddrSetting) As Boolean
            With objInfo
                ' The two objects are equal only when both strings match exactly, case included. A
                ' null objInfo throws NullReferenceException.
                If Not Me.Name.Equals(.Name) Then
                    Return False
                End If
                If Not Me.Address.Equals(.Address) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
