' Holds a serializable On/Off switch and a nested detail object, plus an edit-state flag that is
' kept out of the XML. New gives defaults of Off, a fresh detail and NotRegistered. Copy clones
' the switch and the flag and asks the detail to copy itself. Equals compares only the switch and
' the detail. IsEnable lets callers treat the stored string as a Boolean, and IsError and IsEdited
' read the edit flag.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network.Parameter
Namespace UserAuth.Parameter
    <XmlType("PrintEasyAlternativeServerSetting")> _
    Public Class CPrintEasyAlternativeServerSetting
        '関数(Function)	
        '●初期化	
        Public Sub New()
            Enable = COMMON_OFF
            Detail = New CPrintEasyAlternativeServerSettingDetail
            EditFlag = CEnumDefine.EEditFlag.NotRegistered
        End Sub
        '●コピーメソッド	
        Public Function Copy() As CPrintEasyAlternativeServerSetting
            Dim cls As New CPrintEasyAlternativeServerSetting
            With cls
                .Enable = Enable
                ' The detail is copied through its own Copy, so the clone does not share that
                ' instance with this object; a Nothing Detail makes this line throw.
                .Detail = Detail.Copy
                .EditFlag = EditFlag
            End With
            Return cls
        End Function
        '●等質メソッド	
        Public Overloads Function Equals(ByVal objInfo As CPrintEasyAlternativeServerSetting) As Boolean
            With objInfo
                If Enable.Equals(.Enable) = False Then Return False
                If Detail.Equals(.Detail) = False Then Return False
            End With
            Return True
        End Function

        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++		
        '定数(Constant)	
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        '変数(Property)	
        '●Enable	
        Private myEnable As String
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        '●詳細設定	
        Private myDetail As CPrintEasyAlternativeServerSettingDetail
        Public Property Detail() As CPrintEasyAlternativeServerSettingDetail
            Get
                Return myDetail
            End Get
            Set(ByVal Value As CPrintEasyAlternativeServerSettingDetail)
                myDetail = Value
            End Set
        End Property

        '変数(Xml Ignore)	
        '●Enable	
        <XmlIgnore>
        Public Property IsEnable() As Boolean
            Get
                ' Both sides are upper-cased before comparing, so "on" and "ON" read as True;
                ' Nothing, empty or any other text reads as False.
                If String.IsNullOrEmpty(myEnable) = False AndAlso myEnable.ToUpper.Equals(COMMON_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property

        '変数(ローカル)	
        '●登録状態(追加、変更、削除)	
        Private myEditFlag As CEnumDefine.EEditFlag
        ''' <summary>
        ''' Ignored by XML serialization, so a deserialized object keeps the NotRegistered value
        ''' that New assigns, because XmlSerializer builds objects through the parameterless
        ''' constructor.
        ''' </summary>
        <XmlIgnore>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        Public Function IsError() As Boolean
            '確認する	
            Select Case myEditFlag
                ' Both error states count as an error; Modified and every other flag value fall
                ' through to False.
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
            End Select

            Return False
        End Function

        Public Function IsEdited() As Boolean
            '確認する	
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return True
            End Select

            Return False
        End Function
    End Class
End Namespace

