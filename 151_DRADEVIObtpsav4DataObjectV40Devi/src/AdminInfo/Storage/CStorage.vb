' Wraps the RAM list of a device's storage so XmlSerializer can nest it under the storage XmlType
' namespace. Copy and Equals both hand off to CRamList.
Imports System.Xml.Serialization

Namespace AdminInfo.Storage
    ''' <summary>
    ''' 装置ストレージ情報
    ''' </summary>
    <XmlType(Namespace:="DataObjectV40.Device.AdminInfo.Storage")> _
    Public Class CStorage
        'RAM
        Private myRamList As New CRamList
        ''' <summary>
        ''' Starts as an empty list. Setting it to Nothing makes Copy and Equals on this object
        ''' throw NullReferenceException.
        ''' </summary>
        Public Property RamList() As CRamList
            Set(ByVal Value As CRamList)
                myRamList = Value
            End Set
            Get

                Return myRamList
            End Get
        End Property

        'コンストラクタ
        Public Sub New()
        End Sub

        'コピーメソッド
        Public Function Copy() As CStorage

            Dim objNew As New CStorage()
            With objNew
                .RamList = RamList.Copy()
            End With
            Return objNew

        End Function

        '等価比較メソッド
        Public Function Equals(ByVal objInfo As CStorage) As Boolean

            With objInfo
                ' objInfo must not be Nothing. A Nothing RamList on the other side gives False
                ' through CRamList.Equals.
                If Not RamList.Equals(.RamList) Then
                    Return False
                Else
                    Return True
                End If
            End With

        End Function

    End Class

End Namespace
