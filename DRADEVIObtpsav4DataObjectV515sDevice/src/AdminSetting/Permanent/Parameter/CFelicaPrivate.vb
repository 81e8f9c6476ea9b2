' Holds two string settings, a binary size kept as text and a driver data string, with value-wise
' Copy and Equals. The constructor starts them at "0" and an empty string, so a fresh instance has
' no Nothing fields and can be compared right away.
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.Parameter

Namespace AdminSetting.Permanent.Parameter

    Public Class CFelicaPrivate
        Private myBinarySize As String
        Private myLoadableDriverData As String

        Public Property BinarySize() As String
            Get
                Return myBinarySize
            End Get
            Set(ByVal value As String)
                myBinarySize = value
            End Set
        End Property

        Public Property LoadableDriverData() As String
            Get
                Return myLoadableDriverData
            End Get
            Set(ByVal value As String)
                myLoadableDriverData = value
            End Set
        End Property

        Public Sub New()
            myBinarySize = "0"
            myLoadableDriverData = ""
        End Sub

        Public Function Copy() As CFelicaPrivate
            Dim returnValue As New CFelicaPrivate

            With returnValue
                .BinarySize = BinarySize
                .LoadableDriverData = LoadableDriverData
            End With

            Return returnValue
        End Function

        Public Function Equals(ByVal objInfo As CFelicaPrivate) As Boolean
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so "0" and "00", or values that
                ' differ only in case, count as different; objInfo and both fields must be
                ' non-Nothing for these calls.
                If BinarySize.Equals(.BinarySize) = False Then Return False
                If LoadableDriverData.Equals(.LoadableDriverData) = False Then Return False
            End With

            Return True
        End Function
    End Class

End Namespace
