'
' Plays the two computers: "send" builds one of each message and writes them with
' BinaryFormatter to standard output; "receive" reads them from standard input and prints them.
'
Module Program

	Sub Main(ByVal args() As String)
		Dim formatter As New BinaryFormatter()
		' "send" needs exactly five arguments: classroom name, id, sender name and text, with the
		' id and text reused across messages.
		If args.Length = 5 AndAlso args(0) = "send" Then
			' CInt throws if the id argument is not numeric, so nothing is written in that case.
			Dim id As Integer = CInt(args(2))
			Using output = Console.OpenStandardOutput()
				' The four objects are written back to back, and "receive" reads them in the same
				' order, so both sides must change together.
				formatter.Serialize(output, New Message() With {.Type = Message.MessageTypes.LessonInfo, .MessageString = args(4), .MessageInteger = id})
				formatter.Serialize(output, New ChatMessage() With {.Type = ChatMessage.ChatMessageType.Message, .SenderUniqueID = id, .SenderName = args(3), .Message = args(4)})
				formatter.Serialize(output, New UserMessage() With {.SenderUniqueID = id, .SenderName = args(3), .Message = args(4)})
				formatter.Serialize(output, New ClassroomInfo() With {.ClassroomName = args(1)})
			End Using
		ElseIf args.Length = 1 AndAlso args(0) = "receive" Then
			Using input = Console.OpenStandardInput()
				' Deserialize returns Object, and the assignment casts it, so it fails if the next
				' object in the stream is of another type.
				Dim lesson As Message = formatter.Deserialize(input)
				' "send" never sets MessageBoolean, so after a send it prints False.
				Console.WriteLine("Message: Type={0} MessageString=""{1}"" MessageInteger={2} MessageBoolean={3}", lesson.Type, lesson.MessageString, lesson.MessageInteger, lesson.MessageBoolean)
				Dim chat As ChatMessage = formatter.Deserialize(input)
				Console.WriteLine("ChatMessage: Type={0} SenderUniqueID={1} SenderName=""{2}"" Message=""{3}""", chat.Type, chat.SenderUniqueID, chat.SenderName, chat.Message)
				Dim user As UserMessage = formatter.Deserialize(input)
				Console.WriteLine("UserMessage: SenderUniqueID={0} SenderName=""{1}"" Message=""{2}""", user.SenderUniqueID, user.SenderName, user.Message)
				Dim classroom As ClassroomInfo = formatter.Deserialize(input)
				Console.WriteLine("ClassroomInfo: ClassroomName=""{0}""", classroom.ClassroomName)
			End Using
		Else
			Console.Error.WriteLine("usage: send CLASSROOM ID NAME TEXT | receive")
			' Exit code 2 signals wrong usage.
			Environment.ExitCode = 2
		End If
	End Sub

End Module
