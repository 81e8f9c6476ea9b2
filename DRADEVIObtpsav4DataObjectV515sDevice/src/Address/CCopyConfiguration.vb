' Keeps two text settings of a copy configuration, Support and MaxValue, as an XML-serializable
' record. Copy duplicates both values into a new instance, and Equals compares them one by one.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine

Namespace Address

#Region " CCopyConfiguration(データ1件単位のクラス) "

<System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.Address")> _
Public Class CCopyConfiguration

#Region " データ1件単位のクラス "

    Private mySupport As String = ""
    Public Property Support() As String
        Get
            Return mySupport
        End Get
        Set(ByVal value As String)
            mySupport = value
        End Set
    End Property

    Private myMaxValue As String = ""
    Public Property MaxValue() As String
        Get
            Return myMaxValue
        End Get
        Set(ByVal value As String)
            myMaxValue = value
        End Set
    End Property


#End Region

#Region " クラス基本メソッド "

    ''' <summary>
    ''' Strings are immutable, so copying the references is enough: later assignments on either
    ''' instance never show up in the other.
    ''' </summary>
    Public Function Copy() As CCopyConfiguration

        Dim oInstance As New CCopyConfiguration
        With oInstance

            .Support = Me.Support
            .MaxValue = Me.MaxValue

        End With
        Return oInstance

    End Function


    ''' <summary>
    ''' Returns False at the first mismatch under case-sensitive String.Equals; objInfo must not be
    ''' Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CCopyConfiguration) As Boolean
        With objInfo
            If Not Me.Support.Equals(.Support) Then Return False
            If Not Me.MaxValue.Equals(.MaxValue) Then Return False

        End With
        Return True
    End Function

#End Region

#Region " 付加的な公開プロパティ "
#End Region

#Region " 状態諸問合せメソッド "
#End Region

#Region " 公開メソッド "
#End Region


End Class

#End Region

End Namespace
