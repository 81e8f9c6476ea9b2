' Holds a parallel interface's settings as four strings: enable flag, mode, product ID and
' time-out. All start as empty strings so that Equals can call String.Equals on each. Copy copies
' them into a new instance. Equals compares them in declared order and returns False at the first
' ordinal, case-sensitive mismatch.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
    ''' <summary>
    ''' XmlType puts the serialized type in the same InterfaceSetting namespace as the other
    ''' interface classes here.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV69.Device.AdminSetting.InterfaceSetting")> Public Class CParallel

        Private myEnable As String
        Private myMode As String
        Private myProductID As String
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
        '[R/W]Mode
        Public Property Mode() As String
            Get
                Return Me.myMode
            End Get
            Set(ByVal value As String)
                Me.myMode = value
            End Set
        End Property
        '[R/W]ProductID
        Public Property ProductID() As String
            Get
                Return Me.myProductID
            End Get
            Set(ByVal value As String)
                Me.myProductID = value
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
            myMode = ""
            myProductID = ""
            myTimeOut = ""
        End Sub

        ''' <summary>今のインスタンスのコピーを生成する</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CParallel

            Dim objNewInstance As New CParallel
            With objNewInstance
                ' Strings cannot be changed in place, so copying the references gives a copy
                ' independent of the source.
                .Enable = Me.Enable
                .Mode = Me.Mode
                .ProductID = Me.ProductID
                .TimeOut = Me.TimeOut
            End With
            Return objNewInstance

        End Function

        ''' <summary>オブジェクトが引数のものと等しいかどうか返す</summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>True:等しい</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CParallel) As Boolean

            With objInfo
                ' Example: Enable "True" against "true" returns False here, and Mode, ProductID
                ' and TimeOut are not compared.
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Mode.Equals(.Mode) Then Return False
                If Not Me.ProductID.Equals(.ProductID) Then Return False
                ' TimeOut is compared as text, so "60" and "060" count as different.
                If Not Me.TimeOut.Equals(.TimeOut) Then Return False
            End With
            Return True

        End Function

    End Class
End Namespace
