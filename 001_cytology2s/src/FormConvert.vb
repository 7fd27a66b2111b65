' Loads a bitmap the user picks, turns its pixels into Visual Basic source that declares a
' two-dimensional Integer array, and can copy that text to the clipboard. Opening copies the
' chosen file to a uniquely named temporary file under Form1.tmpDirectory and appends that path to
' a log file there. unlinkTmpFilelog later reads the log, deletes each listed file that still
' exists, then deletes the log. Conversion does nothing until an image has been loaded.
Option Strict Off

Imports System.IO
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Threading

Friend Class FormConvert

	Private Sub FormConvert_Load(sender As Object, e As EventArgs) Handles MyBase.Load
	End Sub

	Private Sub ButtonExit_Click(sender As Object, e As EventArgs) Handles ButtonExit.Click
		Me.Close()
	End Sub

	Private Sub ButtonOpen_Click(sender As Object, e As EventArgs) Handles ButtonOpen.Click

		Dim sPath As String

		OpenFileDialog1.Filter = "ビットマップ画像(*.bmp)|*.bmp|すべてのファイル(*.*)|*.*"
		OpenFileDialog1.FileName = ""

		If OpenFileDialog1.ShowDialog() = DialogResult.OK Then

			sPath = OpenFileDialog1.FileName

			If System.IO.File.Exists(sPath) Then

				Dim tmpbmp As String = makeTmpBmpFile()

				Try
					' The picture is loaded from a copy because a Bitmap keeps its source file
					' locked while in use, which leaves the chosen file free. Image.FromStream refuses data
					' that is no image here; Mono's New Bitmap takes it and fails later, while painting.
					File.Copy(sPath, tmpbmp)
					PictureBoxBmp.Image = Image.FromStream(New FileStream(tmpbmp, FileMode.Open, FileAccess.Read))
				Catch ex As Exception
					MessageBox.Show(Me, sPath & " が開けませんでした" & vbCrLf & ex.Message, Form1.APPNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
				End Try

			Else
				MessageBox.Show(Me, sPath & " が見つかりません", Form1.APPNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
			End If
		End If
	End Sub

	Private Sub ButtonConvert_Click(sender As Object, e As EventArgs) Handles ButtonConvert.Click

		Dim w As Integer
		Dim h As Integer
		Dim x As Integer
		Dim y As Integer

		Dim bmp As Bitmap
		Dim name As String

		Dim col As Color
		Dim sout As String

		If PictureBoxBmp.Image Is Nothing Then
			Exit Sub
		End If

		w = PictureBoxBmp.Image.Width
		h = PictureBoxBmp.Image.Height

		' Option Strict Off lets the Image be assigned to a Bitmap variable without an explicit
		' cast.
		bmp = PictureBoxBmp.Image

		If TextName.TextLength = 0 Then
			name = "image01"
		Else
			name = TextName.Text
		End If

		sout = "Dim " & name & " As Integer(,) = New Integer(,) { _" & vbCrLf

		For y = 0 To h - 1
			' The first row opens with "{" and later rows with ", {", so rows are comma-separated;
			' each row ends with " _" to continue the statement.
			If y = 0 Then
				sout = sout & vbTab & "  {"
			Else
				sout = sout & vbTab & ", {"
			End If

			For x = 0 To w - 1
				col = bmp.GetPixel(x, y)

				' Each pixel is written as &HBBGGRR, with blue in the high byte and red in the low
				' byte; pure red (R=255, G=0, B=0) becomes &H0000FF.
				sout = sout & "&H" & col.B.ToString("X2") & col.G.ToString("X2") & col.R.ToString("X2")

				If x <> w - 1 Then
					sout = sout & ","
				End If
			Next

			sout = sout & "} _" & vbCrLf
		Next

		sout = sout & "}" & vbCrLf

		TextResult.Text = sout

	End Sub

	Private Sub ButtonClipBoard_Click(sender As Object, e As EventArgs) Handles ButtonClipBoard.Click
		' The clipboard copy runs only when the result holds more than three characters.
		If TextResult.TextLength > 3 Then
			Clipboard.SetText(TextResult.Text)
			MessageBox.Show(Me, "コピーしました", Form1.APPNAME, MessageBoxButtons.OK, MessageBoxIcon.Information)
		End If
	End Sub

	Private Function makeTmpBmpFile() As String

		Dim resu As String

		Do
			' The name is built from the current time down to milliseconds. The 2 ms sleep means a
			' retry after a name clash gets a later timestamp.
			resu = Form1.tmpDirectory & "\tmp" & Now.Year.ToString("0###") & Now.Month.ToString("0#") & Now.Day.ToString("0#") & Now.Hour.ToString("0#") & Now.Minute.ToString("0#") & Now.Second.ToString("0#") & Now.Millisecond.ToString("0##") & ".bmp"
			Thread.Sleep(2)
		Loop While File.Exists(resu)

		' Every temporary path is logged so that unlinkTmpFilelog can delete it later.
		makeTmpFilelog(resu)

		Return resu
	End Function

	Private Sub makeTmpFilelog(tmpfilePath As String)

		Dim logWriter As System.IO.StreamWriter

		logWriter = New System.IO.StreamWriter(Form1.tmpDirectory & "\" & Form1.TMPFILELOG, True)

		logWriter.WriteLine(tmpfilePath)

		logWriter.Close()
	End Sub

	Friend Sub unlinkTmpFilelog()

		Dim logReader As System.IO.StreamReader
		Dim delfilepath As String

		If File.Exists(Form1.tmpDirectory & "\" & Form1.TMPFILELOG) Then

			logReader = New System.IO.StreamReader(Form1.tmpDirectory & "\" & Form1.TMPFILELOG)

			Do While logReader.Peek >= 0
				delfilepath = logReader.ReadLine()

				' Entries whose files are already gone are skipped.
				If System.IO.File.Exists(delfilepath) = True Then

					File.Delete(delfilepath)

				End If
			Loop

			' The reader is closed before the log is deleted, because an open reader keeps the
			' file in use.
			logReader.Close()

			If File.Exists(Form1.tmpDirectory & "\" & Form1.TMPFILELOG) Then
				File.Delete(Form1.tmpDirectory & "\" & Form1.TMPFILELOG)
			End If
		End If
	End Sub

End Class
