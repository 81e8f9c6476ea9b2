'******************************************************************************
'*   DataObject for Ipp
'*
'*******************************************************************************
Option Explicit On 
Option Strict On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' Ipp オブジェクト
    ''' </summary>
	<XmlType(TypeName:="Ipp")> _
	Public Class CIpp


		'------------------
		' Public Const
		Public Const PrinterUriList_MAX As Integer = 6
		Public Const OperationList_MAX As Integer = 6


		'-------------
		' Member Feild
        Private myEnable As String = "False"
        ''' <summary>
        ''' PrinterName, Location and Info default to empty text, so Equals can call String.Equals
        ''' on a new object without a null reference.
        ''' </summary>
        Private myPrinterName As String = ""
        Private myLocation As String = ""
        Private myInfo As String = ""
        ''' <summary>
        ''' AcceptingJob starts as "False", like Enable, so that IsAcceptingJob can convert a new
        ''' object's value with CType. An empty string would raise InvalidCastException.
        ''' </summary>
        Private myAcceptingJob As String = "False"
        ''' <summary>
        ''' The three child objects are created with the object, so Copy and Equals can dereference
        ''' them without null checks.
        ''' </summary>
        Private myIppAuthentication As CIppAuthentication = New CIppAuthentication()
        Private myPrinterUriList As CPrinterUriList = New CPrinterUriList()
        Private myOperationList As COperationList = New COperationList()


		'-----------
		' Property
        ''' <summary>
        ''' 使用設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property


        ''' <summary>
        ''' プリンタ名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PrinterName() As String
            Get
                Return myPrinterName
            End Get
            Set(ByVal Value As String)
                myPrinterName = Value
            End Set
        End Property


        ''' <summary>
        ''' プリンタの設置場所
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Location() As String
            Get
                Return myLocation
            End Get
            Set(ByVal Value As String)
                myLocation = Value
            End Set
        End Property


        ''' <summary>
        ''' 機器の説明
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Info() As String
            Get
                Return myInfo
            End Get
            Set(ByVal Value As String)
                myInfo = Value
            End Set
        End Property


        ''' <summary>
        ''' ジョブ受付状態
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AcceptingJob() As String
            Get
                Return myAcceptingJob
            End Get
            Set(ByVal Value As String)
                myAcceptingJob = Value
            End Set
        End Property


        ''' <summary>
        ''' ジョブ実行時のユーザー認証設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property IppAuthentication() As CIppAuthentication
            Get
                Return myIppAuthentication
            End Get
            Set(ByVal Value As CIppAuthentication)
                myIppAuthentication = Value
            End Set
        End Property


        ''' <summary>
        ''' IPP-URI※プリンタ URI 一覧
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PrinterUriList() As CPrinterUriList
            Get
                Return myPrinterUriList
            End Get
            Set(ByVal Value As CPrinterUriList)
                myPrinterUriList = Value
            End Set
        End Property


        ''' <summary>
        ''' 各プリントキューに対して処理可能な値
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OperationList() As COperationList
            Get
                Return myOperationList
            End Get
            Set(ByVal Value As COperationList)
                myOperationList = Value
            End Set
        End Property


        '--------------------
        ' Constructor
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
		Public Sub New()
		End Sub


        '------------------
        ' Public Method
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
		Public Function Copy() As CIpp
			' Assigns the five text fields directly, since string values cannot change.
			' IppAuthentication, PrinterUriList and OperationList are built through their own Copy
			' methods instead of sharing references.
			Dim obj As New CIpp

			With obj
				.Enable = Me.Enable
				.PrinterName = Me.PrinterName
				.Location = Me.Location
				.Info = Me.Info
				.AcceptingJob = Me.AcceptingJob
				.IppAuthentication = Me.IppAuthentication.Copy()
				.PrinterUriList = Me.PrinterUriList.Copy()
				.OperationList = Me.OperationList.Copy()
			End With

			Return (obj)
		End Function


        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CIpp) As Boolean

			With objInfo
                ' Compares the fields in the same order as Copy and returns False at the first
                ' difference. The text tests are ordinal and case-sensitive, so an Enable of
                ' "True" and one of "true" differ.
                If Not Me.Enable.Equals(.Enable) Then
                    Return (False)
                ElseIf Not Me.PrinterName.Equals(.PrinterName) Then
                    Return (False)
                ElseIf Not Me.Location.Equals(.Location) Then
                    Return (False)
                ElseIf Not Me.Info.Equals(.Info) Then
                    Return (False)
                ElseIf Not Me.AcceptingJob.Equals(.AcceptingJob) Then
                    Return (False)
                ElseIf Not Me.IppAuthentication.Equals(.IppAuthentication) Then
                    Return (False)
                ElseIf Not Me.PrinterUriList.Equals(.PrinterUriList) Then
                    Return (False)
                ElseIf Not Me.OperationList.Equals(.OperationList) Then
                    Return (False)
                End If
			End With

			Return (True)
		End Function


		'-------------------
		' Private Method

#Region " For V1 Compatible "
		''' <summary>
		''' 使用設定 (Boolean)
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks>
		''' <para>Ver1のプロパティを新たに設定</para>''' 
		''' </remarks>
		<XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				' CType from String to Boolean accepts "True" or "False" in any case, and numeric
				' text where nonzero means True, so "1" reads as True. Empty or other text raises
				' InvalidCastException.
				Return (CType(myEnable, Boolean))
			End Get
			Set(ByVal Value As Boolean)
				' Stores the text form of the Boolean, so after a write Enable is exactly "True"
				' or "False".
				myEnable = CType(Value, String)
			End Set
		End Property

		''' <summary>
		''' ジョブ受付状態 (Boolean)
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks>
		''' <para>Ver1のプロパティを新たに設定</para>''' 
		''' </remarks>
		<XmlIgnore()> _
		Public Property IsAcceptingJob() As Boolean
			Get
				' Uses the same conversion rules as IsEnable. For example, an AcceptingJob of "0"
				' reads as False, and "yes" raises InvalidCastException.
				Return (CType(myAcceptingJob, Boolean))
			End Get
			Set(ByVal Value As Boolean)
				' Setting IsAcceptingJob to True leaves AcceptingJob as "True". That text then
				' compares equal in Equals only against another "True", not against "true".
				myAcceptingJob = CType(Value, String)
			End Set
		End Property

#End Region

    End Class

End Namespace
