' Holds the USB interface settings as three plain strings: an enable flag, a version and a
' timeout. XmlSerializer maps them into the DataObjectV69.Device.AdminSetting.InterfaceSetting
' namespace. The class also offers a field-by-field Copy and a value comparison. The parameterless
' constructor, which XmlSerializer needs, sets every field to an empty string, so Copy and Equals
' work on a fresh instance without meeting Nothing.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
    <XmlType(Namespace:="DataObjectV69.Device.AdminSetting.InterfaceSetting")> Public Class CUSB

        Private myEnable As String
        Private myVersion As String
        Private myTimeOut As String

        '[R/W]Enable
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property
        '[R/W]Version
        Public Property Version() As String
            Get
                Return Me.myVersion
            End Get
            Set(ByVal value As String)
                Me.myVersion = value
            End Set
        End Property
        '[R/W]TimeOut
        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal value As String)
                Me.myTimeOut = value
            End Set
        End Property

        Public Sub New()
            myEnable = ""
            myVersion = ""
            myTimeOut = ""
        End Sub

        ''' <summary>今のインスタンスのコピーを生成する</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUSB

            Dim objNewInstance As New CUSB
            With objNewInstance
                ' All three values are immutable strings, so assigning them is enough for the new
                ' instance to stand on its own.
                .Enable = Me.Enable
                .Version = Me.Version
                .TimeOut = Me.TimeOut
            End With
            Return objNewInstance

        End Function

        ''' <summary>オブジェクトが引数のものと等しいかどうか返す</summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>True:等しい</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CUSB) As Boolean

            ' Compares ordinally and case-sensitively and stops at the first mismatch, so "on" and
            ' "On" are unequal. objInfo must not be Nothing. A call through an Object-typed
            ' reference goes to Object.Equals instead of this overload.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Version.Equals(.Version) Then Return False
                If Not Me.TimeOut.Equals(.TimeOut) Then Return False
            End With
            Return True

        End Function

    End Class
End Namespace
