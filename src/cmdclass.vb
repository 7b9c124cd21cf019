''' <summary>
''' Runs a download command given on the command line through BITS.Manager. Argument 1 picks the
''' verb, argument 2 names the new job and argument 3 is the local folder. "add" takes URLs from
''' argument 4 onward, "addlist" reads them from the text file named in argument 4, and the
''' "-nostart" forms add the files without resuming the job.
''' </summary>
Public Class cmdclass

	Public Sub New(ByVal CommandLine() As String)
		System.Console.WriteLine("fucker")
		If (CommandLine(1) = "add") Or (CommandLine(1) = "add-nostart") Then AddURLs(CommandLine)
		If (CommandLine(1) = "addlist") Or (CommandLine(1) = "addlist-nostart") Then CMDLoadURLFile(CommandLine)
	End Sub

	Public Sub AddURLs(ByVal CommandLine() As String)
		Dim oBitsMgr As New BITS.Manager
		Dim oJob As BITS.Job, A As Integer, Path As String

		oJob = oBitsMgr.CreateJob(CommandLine(2))
		Path = CommandLine(3)
		' Appends a backslash so the folder and the file name join into one path; "C:\dl" becomes
		' "C:\dl\".
		If Right(Path, 1) <> "\" Then Path &= "\"
		For A = 4 To UBound(CommandLine)
			' The local name is the text after the last slash of the cleaned address, as for a list
			' file. An address ending in a slash gives an empty name.
			oJob.AddFile(Path & LastPath(CheckURL(CommandLine(A))), CommandLine(A))
		Next A
		If CommandLine(1) = "add" Then oJob.ResumeJob()
	End Sub

	Private Sub CMDLoadURLFile(ByVal CommandLine() As String)
		Dim FileName As String = CommandLine(4), ListStream As IO.FileStream, A As Integer
		Dim Content As String, Lines() As String
		Dim Bytes() As Byte, BitsMgr As BITS.Manager, NewBtJob As BITS.Job, BasePath As String

		ListStream = New IO.FileStream(FileName, IO.FileMode.Open, IO.FileAccess.Read)
		ReDim Bytes(ListStream.Length - 1)
		ListStream.Read(Bytes, 0, ListStream.Length)
		ListStream.Flush()
		ListStream.Close()

		BitsMgr = New BITS.Manager
		NewBtJob = BitsMgr.CreateJob(CommandLine(2))
		BasePath = CommandLine(3)
		If Right(BasePath, 1) <> "\" Then BasePath &= "\"

		Content = System.Text.Encoding.ASCII.GetString(Bytes)
		Lines = Split(Content, vbCrLf)
		For A = 0 To UBound(Lines)
			' This prefix test is case-sensitive, so lines starting "https:" and blank lines are
			' skipped.
			If Mid(Lines(A), 1, 5) = "http:" Then
				' The remote address is the raw line; only the local name uses the cleaned form.
				NewBtJob.AddFile(BasePath & LastPath(CheckURL(Lines(A))), Lines(A))
			End If
		Next A

		If (CommandLine(1) = "addlist") Then NewBtJob.ResumeJob()

	End Sub

	Public Function CheckURL(ByVal URL As String) As String
		Do
			If InStr(URL, "?") > 0 Then URL = Mid(URL, 1, InStr(URL, "?") - 1) & Mid(URL, InStr(URL, "?") + 1)
		Loop While InStr(URL, "?")
		Do
			If InStr(URL, ",") > 0 Then URL = Mid(URL, 1, InStr(URL, ",") - 1) & Mid(URL, InStr(URL, ",") + 1)
		Loop While InStr(URL, ",")
		Do
			If InStr(URL, "%20") > 0 Then URL = Mid(URL, 1, InStr(URL, "%20") - 1) & " " & Mid(URL, InStr(URL, "%20") + 3)
		Loop While InStr(URL, "%20")
		Return URL
	End Function

	Private Function LastPath(ByVal Path As String) As String
		Dim A As Long, C As String, NewPath As String

		' Walks back from the end to the last slash or backslash, so a string with neither is
		' returned whole.
		For A = Len(Path) To 1 Step -1
			C = Mid(Path, A, 1)
			If (C = "/") Or (C = "\") Then Exit For
			NewPath = C & NewPath
		Next A
		Return NewPath
	End Function

End Class
