' Holds three fax receive paper-width flags as Boolean text, with the first on and the other two
' off by default. XmlSerializer writes the string properties, while the IsFaxOriginalWidth
' properties convert to and from Boolean and are ignored by XML. Copy duplicates the three
' strings, SetDefault restores the initializer values, and Equals compares the strings while
' ignoring letter case.
Option Explicit On
Option Strict On


Namespace Address.Parameter
    ''' <summary>
    ''' 用紙機能情報クラス
    ''' </summary>
    ''' <remarks>
    '''  inf_Paper_PaperCapabilityに対応
    ''' </remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class CPaperCapability

#Region "Membars"

        ''' <summary>
        ''' CStr(True) gives "True" and CStr(False) gives "False"; SetDefault repeats these three
        ''' values, so both places must change together.
        ''' </summary>
        Private myFaxOriginalWidth1 As String = CStr(True)
        Private myFaxOriginalWidth2 As String = CStr(False)
        Private myFaxOriginalWidth3 As String = CStr(False)

#End Region

#Region "Property"

        '''<summary>
        '''FAX受信時の用紙幅(増幅なし)
        '''</summary>
        Public Property FaxOriginalWidth1() As String
            Get
                Return myFaxOriginalWidth1
            End Get
            Set(ByVal Value As String)
                myFaxOriginalWidth1 = Value
            End Set
        End Property

        '''<summary>
        '''FAX受信時の用紙幅(A3)
        '''</summary>
        Public Property FaxOriginalWidth2() As String
            Get
                Return myFaxOriginalWidth2
            End Get
            Set(ByVal Value As String)
                myFaxOriginalWidth2 = Value
            End Set
        End Property

        '''<summary>
        '''FAX受信時の用紙幅(A3Wide)
        '''</summary>
        Public Property FaxOriginalWidth3() As String
            Get
                Return myFaxOriginalWidth3
            End Get
            Set(ByVal Value As String)
                myFaxOriginalWidth3 = Value
            End Set
        End Property

#End Region

#Region "Constructor"

        Public Sub New()
        End Sub

#End Region

#Region "Method"

        '''<summary>
        '''クラス内容コピー
        '''</summary>
        '''<returns>コピーされたインスタンス</returns>
        Public Function Copy() As CPaperCapability
            ' The new instance is independent of this one; the strings it receives are shared, but
            ' they are immutable.
            Dim objInf As New CPaperCapability
            With objInf
                .FaxOriginalWidth1 = FaxOriginalWidth1
                .FaxOriginalWidth2 = FaxOriginalWidth2
                .FaxOriginalWidth3 = FaxOriginalWidth3
            End With
            Return objInf
        End Function

        '''<summary>
        '''クラス内容比較
        '''</summary>
        '''<param name="objInfo">比較対象のクラス</param>
        '''<returns>判定結果(True:一致、False:不一致)</returns>
        Public Overloads Function Equals(objInfo As CPaperCapability) As Boolean
            With objInfo
                ' ToUpper makes the comparison case-insensitive, so "True" equals "TRUE", but
                ' unlike CBool it does not treat "1" and "True" as the same. A Nothing value on
                ' either side, or a Nothing objInfo, throws NullReferenceException.
                If Not Me.FaxOriginalWidth1.ToUpper.Equals(.FaxOriginalWidth1.ToUpper) Then Return False
                If Not Me.FaxOriginalWidth2.ToUpper.Equals(.FaxOriginalWidth2.ToUpper) Then Return False
                If Not Me.FaxOriginalWidth3.ToUpper.Equals(.FaxOriginalWidth3.ToUpper) Then Return False
            End With
            Return True
        End Function

        '''<summary>
        '''初期値設定
        '''</summary>
        Public Sub SetDefault()
            ' Same values as the field initializers, written straight to the fields.
            myFaxOriginalWidth1 = CStr(True)
            myFaxOriginalWidth2 = CStr(False)
            myFaxOriginalWidth3 = CStr(False)
        End Sub

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFaxOriginalWidth1() As Boolean
            Get
                ' CBool accepts "True" and "False" in any letter case as well as numeric text, and
                ' throws InvalidCastException for text it cannot read.
                Return CBool(myFaxOriginalWidth1)
            End Get
            Set(ByVal Value As Boolean)
                ' Writing through this property normalizes the stored text to "True" or "False",
                ' whatever spelling was there before.
                myFaxOriginalWidth1 = CStr(Value)
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFaxOriginalWidth2() As Boolean
            Get
                Return CBool(myFaxOriginalWidth2)
            End Get
            Set(ByVal Value As Boolean)
                myFaxOriginalWidth2 = CStr(Value)
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFaxOriginalWidth3() As Boolean
            Get
                Return CBool(myFaxOriginalWidth3)
            End Get
            Set(ByVal Value As Boolean)
                myFaxOriginalWidth3 = CStr(Value)
            End Set
        End Property

#End Region

    End Class
End Namespace
