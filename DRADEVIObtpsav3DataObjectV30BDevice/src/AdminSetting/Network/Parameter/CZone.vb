' Pairs a Desired and a Current string, both "" by default. Copy gives an independent duplicate
' and Equals compares both strings ordinally.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30B

Namespace AdminSetting.Network.Parameter
    <XmlTypeAttribute(Namespace:="DataObjectV30B.Device.AdminSetting.Network.Parameter")> _
    Public Class CZone

        ''' <summary>
        ''' Desiredを保持するプロパティ
        ''' </summary>
        Private myDesired As String = ""
        Public Property Desired() As String
            Get
                Return myDesired
            End Get
            Set(ByVal Value As String)
                myDesired = Value
            End Set
        End Property

        ''' <summary>
        ''' Currentを保持するプロパティ
        ''' </summary>
        Private myCurrent As String = ""
        Public Property Current() As String
            Get
                Return myCurrent
            End Get
            Set(ByVal Value As String)
                myCurrent = Value
            End Set
        End Property

        ''' <summary>
        ''' オブジェクトのコピーを返すメソッドです
        ''' </summary>
        ''' <returns>CZone</returns>
        Public Function Copy() As CZone

            ' Properties are copied onto a new instance; strings are immutable, so the duplicate
            ' is independent.
            Dim v As CZone = New CZone()
            With v
                .Desired = Desired
                .Current = Current
            End With
            Return v

        End Function

        ''' <summary>
        ''' オブジェクトに含まれる値をもとに等価性を調査するメソッドです
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>bool</returns>
        Public Function Equals(ByVal objInfo As CZone) As Boolean

            ' objInfo must not be Nothing. Desired is checked before Current, and any difference,
            ' including letter case, returns False.
            With objInfo
                If Not (Me.Desired.Equals(.Desired)) Then Return False 'Desired
                If Not (Me.Current.Equals(.Current)) Then Return False 'Current
            End With

            Return True

        End Function

    End Class
End Namespace
