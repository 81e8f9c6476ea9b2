' Holds one scanner status as four strings: state, detail, error code and description.
' XmlSerializer reads and writes them through the public read/write properties. StatusByEnum turns
' the State text into an EDeviceScannerStatus on each read, and GetStatusDisplayString builds
' display text from that result, State and Detail. Copy and Equals both walk the same four fields,
' so a new field needs a line in each.
Imports System.Xml.Serialization

Namespace AdminInfo.Status
    	''' <summary>
    	''' Class that defines CDeviceScannerStatus
    	''' </summary>
    	''' <remarks></remarks>
       <XmlType(Namespace:="DataObjectV30B.Device.AdminInfo.Status")> _
    	Public Class CScannerStatus
    #Region "Private Variables"
    		'private variables for all properties
    		Private myState As String = ""
    		''' <summary>
    		''' Fields start as "", so Equals can run on a new instance, or on one deserialized from
    		''' XML that lacks an element, without a NullReferenceException; Nothing can still
    		''' arrive through a setter.
    		''' </summary>
    		Private myDetail As String = ""
       Private myErrorCode As String = ""
       Private myDescription As String = ""
    #End Region

    #Region "Properties"
    		Public Property State() As String
    			Get
    				Return Me.myState
    			End Get
    			Set(ByVal value As String)
    				Me.myState = value
    			End Set
    		End Property

    		Public Property Detail() As String
    			Get
    				Return Me.myDetail
    			End Get
    			Set(ByVal value As String)
    				Me.myDetail = value
    			End Set
       End Property

       Public Property ErrorCode() As String
         Get
           Return Me.myErrorCode
         End Get
         Set(ByVal value As String)
           Me.myErrorCode = value
         End Set
       End Property

       Public Property Description() As String
         Get
           Return Me.myDescription
         End Get
         Set(ByVal value As String)
           Me.myDescription = value
         End Set
       End Property

    #End Region

    #Region "Method"
    		''' <summary>
    		''' Copy current object to return a new CDeviceScannerStatus Object
    		''' </summary>
    		''' <returns>CDeviceScannerStatus Object</returns>
    		''' <remarks></remarks>
    		Public Function Copy() As CScannerStatus
    			' Strings cannot change in place, so copying the references gives a copy that
    			' later assignments on the source do not reach.
    			Dim tmpObj As New CScannerStatus()
    			With tmpObj
    				.State = Me.State
    				.Detail = Me.Detail
           .ErrorCode = Me.ErrorCode
           .Description = Me.Description
    			End With
    			Return tmpObj
    		End Function
    		''' <summary>
    		''' Compare data which belong to current object with data of other object
    		''' </summary>
    		''' <param name="objInfo"></param>
    		''' <returns></returns>
    		''' <remarks></remarks>
    		Public Function Equals(ByVal objInfo As CScannerStatus) As Boolean
    			' Compares ordinally and case-sensitively, so State "Ready" against "ready" gives
    			' False. A Nothing objInfo, or a Nothing field on this side, throws
    			' NullReferenceException; a Nothing field only on the other side just yields
    			' False.
    			With objInfo
    				If Not Me.State.Equals(.State) Then Return False
    				If Not Me.Detail.Equals(.Detail) Then Return False
           If Not Me.ErrorCode.Equals(.ErrorCode) Then Return False
           If Not Me.Description.Equals(.Description) Then Return False
    			End With
    			Return True
    		End Function
    #End Region
    		''' <summary>
    		''' Support Web page
    		''' </summary>
    		''' <remarks></remarks>
    		Public Enum EDeviceScannerStatus
    			''' <summary>
    			''' Members take the implicit values 0 to 7 in this order, so Attention is 0 and
    			''' Unknown is 7.
    			''' </summary>
    			Attention
    			Caution
    			Error1
    			Error2
    			Fatal
    			NotReady
    			Ready
    			Unknown
    		End Enum
    		''' <summary>
    		'''  Web page
    		''' </summary>
    		''' <value></value>
    		''' <returns></returns>
    		''' <remarks></remarks>
    		Public ReadOnly Property StatusByEnum() As EDeviceScannerStatus
    			Get
    				' This property is read-only, so XmlSerializer does not write it; the value is
    				' worked out from myState on every read, and both Nothing and "" give Unknown.
    				If myState Is Nothing OrElse myState.Equals("") Then
    					Return EDeviceScannerStatus.Unknown
    				End If
    				' Only these seven exact texts match; any other text, for example "Busy", and
    				' the text "Unknown" itself, fall to Case Else.
    				Select Case myState
    					Case "Attention"
    						Return EDeviceScannerStatus.Attention
    					Case "Caution"
    						Return EDeviceScannerStatus.Caution
    					Case "Error1"
    						Return EDeviceScannerStatus.Error1
    					Case "Error2"
    						Return EDeviceScannerStatus.Error2
    					Case "Fatal"
    						Return EDeviceScannerStatus.Fatal
    					Case "NotReady"
    						Return EDeviceScannerStatus.NotReady
    					Case "Ready"
    						Return EDeviceScannerStatus.Ready
    					Case Else
    						Return EDeviceScannerStatus.Unknown
    				End Select
    			End Get
    		End Property
    		Public Function GetStatusDisplayString() As String
    			' State "Ready" gives just "Ready"; State "Fatal" with Detail "jam" gives
    			' "Fatal(jam)". With both empty the result is "()", because an empty State maps to
    			' Unknown and takes the bracketed form.
    			If StatusByEnum = EDeviceScannerStatus.Ready Then
    				Return State
    			Else
    				Return State + "(" + Detail + ")"
    			End If
    		End Function
    	End Class
End Namespace
