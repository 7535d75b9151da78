''' <summary>
''' Keeps a plain-text update log at _logPath: Open starts the file over with a timestamped header,
''' then each WriteLine appends one line.
''' </summary>
Public Class UpdateLogger
	Private _logPath As String

	Public ReadOnly Property LogPath As String
		Get
			Return _logPath
		End Get
	End Property

       Public ReadOnly Property [LogPath](ByVal Dir As String) As String
           Get
               ' Only builds a path under Dir; it neither reads nor sets _logPath.
               Return System.IO.Path.Combine(Dir, "update.log")
           End Get
       End Property


       Public Sub Open()
		'Upon opening - delete everything.
		Dim dt As DateTime = DateTime.Now

		Dim str As String = String.Format("Web Services update log. {0} at {1}", dt.ToLongDateString(), dt.ToLongTimeString())

		' Without the append flag this overwrites any earlier log, so call Open before WriteLine.
		Using writer As New System.IO.StreamWriter(_logPath)
			writer.WriteLine(str)
		End Using
	End Sub

	Public Sub WriteLine(ByVal str As String)
		'Append upon new additions.
		Using writer As New System.IO.StreamWriter(_logPath, True)
			writer.WriteLine(str)
		End Using
	End Sub
End Class
