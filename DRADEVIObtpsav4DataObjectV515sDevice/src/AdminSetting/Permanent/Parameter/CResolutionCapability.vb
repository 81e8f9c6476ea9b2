Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
''' <summary>
''' Accepted fax resolutions, each stored as Boolean text. 200x100 and 200x200 start accepted, and
''' 400x400 and 600x600 start not accepted.
''' </summary>
Public Class CResolutionCapability
#Region "Member Variable"
    Private myResol200_100 As String = Boolean.TrueString
    Private myResol200_200 As String = Boolean.TrueString
    Private myResol400_400 As String = Boolean.FalseString
    Private myResol600_600 As String = Boolean.FalseString
#End Region

#Region "Property Set/Get"
    ''' <summary>Resolution Capability 200x100dpi Accepted</summary>
    ''' <value>String型の設定値</value>
    ''' <returns>String型の設定値</returns>
    Public Property Resol200_100() As String
        Get
            Return myResol200_100
        End Get

        Set(ByVal Value As String)
            ' Any string is accepted here. The Boolean views below throw on text they cannot
            ' convert.
            myResol200_100 = Value
        End Set
    End Property

    ''' <summary>Resolution Capability 200x200dpi Accepted</summary>
    ''' <value>String型の設定値</value>
    ''' <returns>String型の設定値</returns>
    Public Property Resol200_200() As String
        Get
            Return myResol200_200
        End Get

        Set(ByVal Value As String)
            myResol200_200 = Value
        End Set
    End Property

    ''' <summary>Resolution Capability 400x400dpi Accepted</summary>
    ''' <value>String型の設定値</value>
    ''' <returns>String型の設定値</returns>
    Public Property Resol400_400() As String
        Get
            Return myResol400_400
        End Get

        Set(ByVal Value As String)
            myResol400_400 = Value
        End Set
    End Property

    ''' <summary>Resolution Capability 600x600dpi Accepted</summary>
    ''' <value>String型の設定値</value>
    ''' <returns>String型の設定値</returns>
    Public Property Resol600_600() As String
        Get
            Return myResol600_600
        End Get

        Set(ByVal Value As String)
            myResol600_600 = Value
        End Set
    End Property
#End Region

#Region " Method "
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 自身のコピーを作成する
    ''' </summary>
    ''' 
    ''' <returns>コピーされたインスタンス</returns>
    ''' -----------------------------------------------------------------------------
    Public Function Copy() As CResolutionCapability
        Dim rtn As New CResolutionCapability

        With rtn
            .Resol200_100 = Resol200_100
            .Resol200_200 = Resol200_200
            .Resol400_400 = Resol400_400
            .Resol600_600 = Resol600_600
        End With

        Return rtn
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' プロパティの値を評価し、一致している場合trueが返る
    ''' </summary>
    ''' <param name="objInfo">比較対象のオブジェクト</param>
    ''' 
    ''' <returns>"objInfo"と一致するか</returns>
    ''' -----------------------------------------------------------------------------
    Public Overloads Function Equals(ByVal objInfo As CResolutionCapability) As Boolean
        ' This is a string comparison, so "True" and "true" differ here even though the Boolean
        ' views read both as True.
        With objInfo
            If Not Resol200_100.Equals(.Resol200_100) Then Return False
            If Not Resol200_200.Equals(.Resol200_200) Then Return False
            If Not Resol400_400.Equals(.Resol400_400) Then Return False
            If Not Resol600_600.Equals(.Resol600_600) Then Return False
        End With

        Return True
    End Function
#End Region

#Region "XmlIgnore Method"
    ''' <summary>Resolution Capability 200x100dpi Accepted</summary>
    <XmlIgnore()> _
    Public Property IsResol200_100() As Boolean
        Get
            ' Excluded from XML so that only the string form is stored. The conversion follows
            ' Visual Basic rules: "True" or "False" in any case, or a number where "0" reads False
            ' and "1" reads True. An empty or other string throws InvalidCastException.
            Return CType(myResol200_100, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            ' Writes "True" or "False", the same text as the Boolean.TrueString and
            ' Boolean.FalseString defaults.
            myResol200_100 = CType(Value, String)
        End Set
    End Property

    ''' <summary>Resolution Capability 200x200dpi Accepted</summary>
    <XmlIgnore()> _
    Public Property IsResol200_200() As Boolean
        Get
            Return CType(myResol200_200, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            myResol200_200 = CType(Value, String)
        End Set
    End Property

    ''' <summary>Resolution Capability 400x400dpi Accepted</summary>
    <XmlIgnore()> _
    Public Property IsResol400_400() As Boolean
        Get
            Return CType(myResol400_400, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            myResol400_400 = CType(Value, String)
        End Set
    End Property

    ''' <summary>Resolution Capability 600x600dpi Accepted</summary>
    <XmlIgnore()> _
    Public Property IsResol600_600() As Boolean
        Get
            Return CType(myResol600_600, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            myResol600_600 = CType(Value, String)
        End Set
    End Property
#End Region

End Class
End Namespace
