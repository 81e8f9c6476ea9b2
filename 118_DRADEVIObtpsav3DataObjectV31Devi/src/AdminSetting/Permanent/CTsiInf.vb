' Works like CTsi but holds a single CTsiSetting, exposed as SetTsiInf, instead of a collection.
' Copy assigns the two strings and duplicates the setting through its own Copy. Equals compares
' enable, box behaviour and setting in that order.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
''' <summary>
''' Fax管理設定格納クラス
''' </summary>
''' <remarks>
''' </remarks>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV31.Device.AdminSetting.Permanent")> _
Public Class CTsiInf

    Private myEnable As String = "False"
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal value As String)
            myEnable = value
        End Set
    End Property

    ''' <summary>
    ''' Default "Print" differs from CTsi's empty default for the property of the same name.
    ''' </summary>
    Private myNotExistSpecifiedBox As String = "Print"
    Public Property NotExistSpecifiedBox() As String
        Get
            Return myNotExistSpecifiedBox
        End Get
        Set(ByVal value As String)
            myNotExistSpecifiedBox = value
        End Set
    End Property

    Private myTsiSetting As New CTsiSetting
    ''' <summary>
    ''' XmlSerializer names the element after the property, SetTsiInf, not after the field
    ''' myTsiSetting.
    ''' </summary>
    Public Property SetTsiInf() As CTsiSetting
        Get
            Return myTsiSetting
        End Get
        Set(ByVal value As CTsiSetting)
            myTsiSetting = value
        End Set
    End Property

    Public Function Copy() As CTsiInf
        Dim retObj As New CTsiInf

        With retObj
            .Enable = Me.Enable
            .NotExistSpecifiedBox = Me.NotExistSpecifiedBox
            ' Copy is written without parentheses, which VB allows for parameterless methods; the
            ' method is still invoked.
            .SetTsiInf = Me.SetTsiInf.Copy
        End With

        Return retObj
    End Function

    Public Function Equals(ByVal objInfo As CTsiInf) As Boolean
        ' objInfo must not be Nothing. String members are compared ordinally, and the first
        ' mismatch returns False.
        With objInfo
            If Not Me.Enable.Equals(.Enable) Then Return False
            If Not Me.NotExistSpecifiedBox.Equals(.NotExistSpecifiedBox) Then Return False
            If Not Me.SetTsiInf.Equals(.SetTsiInf) Then Return False
        End With

        Return True
    End Function
End Class
End Namespace
