Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
''' <summary>
''' XmlSerializer writes this type as "ScanFileNameSetting", and stored XML depends on that name.
''' </summary>
<XmlType(TypeName:="ScanFileNameSetting")> _
Public Class CScanFileNameSetting
    '共通
    Public Const Common_On As String = "On"
    Public Const Common_Off As String = "Off"

    '追加する文字列
    Public Const AddString_DeviceName As String = "DeviceName"
    Public Const AddString_AnyString As String = "AnyString"

#Region "Member Variable"
    ''' <summary>
    ''' Defaults are Off, DeviceName and empty text. The constructor sets the same values again.
    ''' </summary>
    Private myFunctionInitial As String = Common_Off
    Private myAddString As String = AddString_DeviceName
    Private myAnyString As String = String.Empty
#End Region

    Public Sub New()
        myFunctionInitial = Common_Off
        myAddString = AddString_DeviceName
        myAnyString = String.Empty
    End Sub

#Region "Property Set/Get"
    ''' <summary>ファイル名設定の機能初期値(On/Off)-Common_On,Common_Off</summary>
    ''' <value>String型の設定値</value>
    ''' <returns>String型の設定値</returns>
    Public Property FunctionInitial() As String
        Get
            Return myFunctionInitial
        End Get
        Set(ByVal value As String)
            myFunctionInitial = value
        End Set
    End Property

    ''' <summary>追加する文字列初期値(ドライブ名、任意の文字列)-AddString_DeviceName,AddString_AnyString</summary>
    ''' <value>String型の設定値</value>
    ''' <returns>String型の設定値</returns>
    Public Property AddString() As String
        Get
            Return myAddString
        End Get
        Set(ByVal value As String)
            myAddString = value
        End Set
    End Property

    ''' <summary>任意の文字列初期値</summary>
    ''' <value>String型の設定値</value>
    ''' <returns>String型の設定値</returns>
    Public Property AnyString() As String
        Get
            Return myAnyString
        End Get
        Set(ByVal value As String)
            myAnyString = value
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
    Public Function Copy() As CScanFileNameSetting
        ' New supplies the defaults, and every property is then overwritten, so no default
        ' survives into a copy.
        Dim rtn As New CScanFileNameSetting()

        With rtn
            .FunctionInitial = FunctionInitial
            .AddString = AddString
            .AnyString = AnyString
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
    Public Overloads Function Equals(ByVal objInfo As CScanFileNameSetting) As Boolean
        With objInfo
            If Not FunctionInitial.Equals(.FunctionInitial) Then Return False
            If Not AddString.Equals(.AddString) Then Return False
            ' AnyString is compared even when AddString is DeviceName, so two settings that differ
            ' only in AnyString are unequal.
            If Not AnyString.Equals(.AnyString) Then Return False
        End With

        Return True
    End Function
#End Region

#Region "XmlIgnore Method"
    ''' <summary>ファイル名設定の機能初期値</summary>
    <XmlIgnore()> _
    Public Property IsFunctionInitial() As Boolean
        Get
            ' Excluded from XML. Reading this property writes Off back when the value is Nothing
            ' or empty, so a read changes what Equals and serialization see afterwards.
            If String.IsNullOrEmpty(myFunctionInitial) Then _
                myFunctionInitial = Common_Off

            ' Only the exact text "On" reads True. "on" and any other text read False.
            If myFunctionInitial.Equals(Common_On) Then
                Return True
            Else
                Return False
            End If
        End Get

        Set(ByVal value As Boolean)
            If value Then
                myFunctionInitial = Common_On
            Else
                myFunctionInitial = Common_Off
            End If
        End Set
    End Property
#End Region

End Class
End Namespace
