'
' Main message class.  Used to tell the student's computer
' things that it needs to do (like request name, position, etc.)
' or to get information back from the student.
''' <summary>
''' Main message class.  Used to tell the student's computer
''' things that it needs to do or get information from it.
''' </summary>
<Serializable()> Public Class Message

	''' <summary>
	''' Enumeration of all the different types of message.
	''' </summary>
	Public Enum MessageTypes
		''' <summary>
		''' Numbered from 0 in order and carried as integers, so append new types after
		''' EnableDriver rather than inserting them.
		''' </summary>
		NameRequest = 0
		PositionRequest
		NameAndPositionRequest
		APTestIDRequest
		APTestIDRetval
		LDAP_Username
		LessonInfo
           DisableDriver
           EnableDriver
	End Enum

       ''' <summary>
       ''' Defaults to NameRequest, value 0, when Type is never set.
       ''' </summary>
       Private m_oType As MessageTypes
	''' <summary>
	''' No initializer, unlike the chat classes, so MessageString is Nothing until set.
	''' </summary>
	Private m_sMessage As String
	''' <summary>
	''' Integer and Boolean payloads default to 0 and False when unused.
	''' </summary>
	Private m_iMessage As Integer
	Private m_bMessage As Boolean

	Public Sub New()

	End Sub

	''' <summary>
	''' The Type of message, so that we know where to route it.
	''' </summary>
	Public Property Type() As MessageTypes
		Get
			Return Me.m_oType
		End Get
		Set(ByVal value As MessageTypes)
			Me.m_oType = value
		End Set
	End Property

	''' <summary>
	''' The string message
	''' </summary>
	Public Property MessageString() As String
		Get
			Return Me.m_sMessage
		End Get
		Set(ByVal value As String)
			Me.m_sMessage = value
		End Set
	End Property

	''' <summary>
	''' The integer message
	''' </summary>
	Public Property MessageInteger() As Integer
		Get
			Return Me.m_iMessage
		End Get
		Set(ByVal value As Integer)
			Me.m_iMessage = value
		End Set
	End Property

	''' <summary>
	''' The boolean message
	''' </summary>
	Public Property MessageBoolean() As Boolean
		Get
			Return Me.m_bMessage
		End Get
		Set(ByVal value As Boolean)
			Me.m_bMessage = value
		End Set
	End Property

End Class
