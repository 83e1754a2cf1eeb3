' A Windows Forms editor that shows an iAgentConfig object in a property grid and reads and writes
' it as text files. Menu items and toolbar buttons route into the same New, Open, Save and Save As
' handlers. These handlers share the konfig object, the current fileName and konfig.saved, which
' is checked before changes are discarded. Saving writes konfig.ToString() to fileName and asks
' for a path first when none is set. On load, iagent.cfg is opened automatically if it exists.
Imports FOLTnet

Partial Public Class EditForm

	''' <summary>
	''' The setup after InitializeComponent relies on IAgentConfigDS1 and ConfigPG, which must
	''' already exist, so it has to stay after that call.
	''' </summary>
	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
		konfig = New iAgentConfig(IAgentConfigDS1)
		' The grid edits konfig's properties in place, so Save always writes the latest grid
		' values.
		ConfigPG.SelectedObject = konfig
		Me.Text = headerText
	End Sub

	''' <summary>
	''' STAThread is required for Windows Forms and its common file dialogs.
	''' </summary>
	<STAThread()> Public Shared Sub Main()
		Application.Run(New EditForm)
	End Sub

	Private konfig As iAgentConfig
	''' <summary>
	''' An empty or Nothing fileName means no target path yet, so Save prompts for one.
	''' </summary>
	Dim fileName As String
	Private Shared headerText As String = "iServer Agent Config Editor"

	Private Sub MenuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSave.Click
		' AndAlso shows the dialog only when no name is set, and cancelling it returns without
		' changing konfig.saved.
		If String.IsNullOrEmpty(fileName) AndAlso Not AskForFileName() Then Exit Sub

		Dim fs As System.IO.FileStream = Nothing
		Dim sw As System.IO.StreamWriter = Nothing
		Try
			' FileMode.Create truncates an existing file before writing.
			fs = New System.IO.FileStream(fileName, System.IO.FileMode.Create)
			sw = New System.IO.StreamWriter(fs)
			sw.Write(konfig.ToString())
			' This is set only after the write succeeds; the New, Open and Closing handlers read
			' it to tell whether the save went through.
			konfig.saved = True
			Me.SaveTBB.Enabled = False
		Catch ex As Exception
			MsgBox("Hiba a fájl mentése során: " + ex.Message)
		Finally
			If Not sw Is Nothing Then sw.Close()
			If Not fs Is Nothing Then fs.Close()
		End Try
	End Sub

	Private Sub MenuSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSaveAs.Click
		' If the dialog is cancelled, the previous fileName and title stay unchanged.
		If AskForFileName() Then MenuSave_Click(sender, e)
	End Sub

	''' <summary>
	''' Returns True and updates fileName and the title only when the user confirms the dialog.
	''' </summary>
	Private Function AskForFileName() As Boolean
		Dim saveFileDialog1 As New SaveFileDialog()
		saveFileDialog1.Filter = "CFG files (*.cfg)|*.cfg|All files (*.*)|*.*"
		saveFileDialog1.FilterIndex = 1
		saveFileDialog1.RestoreDirectory = False

		If (saveFileDialog1.ShowDialog() = DialogResult.OK) Then
			fileName = saveFileDialog1.FileName
			Me.Text = headerText + " - " + fileName
			Return True
		End If

		Return False
	End Function

	Private Sub MenuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuExit.Click
		Me.Close()
	End Sub

	Private Sub EditForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		If Not konfig.saved Then
			' Cancel keeps the form open, Yes saves before closing (a save that is cancelled or fails
			' keeps it open), and No closes without saving.
			Select Case MsgBox("Menti a fájl módosításait?", vbYesNoCancel)
				Case vbCancel
					e.Cancel = True
				Case vbYes
					MenuSave_Click(sender, e)
					e.Cancel = Not konfig.saved
			End Select
		End If
	End Sub

	Private Sub MenuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuOpen.Click
		If Not konfig.saved Then
			' Only Yes or No is offered here. No goes on to the open dialog and discards unsaved
			' edits, and a failed Yes save stops the open.
			If MsgBox("Menti a fájl módosításait?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
				MenuSave_Click(sender, e)
				If Not konfig.saved Then Exit Sub
			End If
		End If

		Dim openFileDialog1 As New OpenFileDialog()
		openFileDialog1.Filter = "CFG files (*.cfg)|*.cfg|All files (*.*)|*.*"
		openFileDialog1.FilterIndex = 1
		openFileDialog1.RestoreDirectory = False

		If (openFileDialog1.ShowDialog() = DialogResult.OK) Then
			Dim fs As System.IO.FileStream = Nothing
			Dim sr As System.IO.StreamReader = Nothing
			Try
				fs = New System.IO.FileStream(openFileDialog1.FileName, System.IO.FileMode.Open)
				sr = New System.IO.StreamReader(fs)
				' The file is loaded into the existing konfig object, so the grid only needs a
				' refresh; fileName changes only if parsing succeeds.
				konfig.FromString(sr.ReadToEnd())
				ConfigPG.Refresh()
				fileName = openFileDialog1.FileName
				Me.Text = headerText + " - " + fileName
			Catch ex As Exception
				MsgBox("Hiba történt az XML megnyitása során: " + ex.Message, MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation)
			Finally
				If Not sr Is Nothing Then sr.Close()
				If Not fs Is Nothing Then fs.Close()
			End Try

		End If
	End Sub

	Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
		' The button is shown pressed while its handler runs.
		e.Button.Pushed = True

		If e.Button Is NewTBB Then
			MenuNew_Click(sender, e)
		ElseIf e.Button Is OpenTBB Then
			MenuOpen_Click(sender, e)
		ElseIf e.Button Is SaveTBB Then
			MenuSave_Click(sender, e)
		End If


		e.Button.Pushed = False
	End Sub

	Private Sub MenuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuNew.Click
		If Not konfig.saved Then
			Select Case MsgBox("Menti a fájl módosításait?", vbYesNoCancel)
				Case vbYes
					MenuSave_Click(sender, e)
					' Unlike Open, New also offers Cancel, and a failed save stops the reset.
					If Not konfig.saved Then Exit Sub
				Case vbCancel
					Exit Sub
			End Select
		End If

		konfig.CreateNew()
		ConfigPG.Refresh()

		' This is cleared so the next Save asks for a new path instead of overwriting the previous
		' file.
		fileName = ""
		Me.Text = headerText
	End Sub

	Private Sub ConfigPG_PropertyValueChanged(ByVal s As Object, ByVal e As System.Windows.Forms.PropertyValueChangedEventArgs) Handles ConfigPG.PropertyValueChanged
		' Any grid edit enables the Save button, and saving or loading disables it.
		SaveTBB.Enabled = True
	End Sub

	Private Sub EditForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' The relative path is resolved against the process's current working directory.
		If System.IO.File.Exists("iagent.cfg") Then
			Dim fs As System.IO.FileStream = Nothing
			Dim sr As System.IO.StreamReader = Nothing
			Try
				fs = New System.IO.FileStream("iagent.cfg", System.IO.FileMode.Open)
				sr = New System.IO.StreamReader(fs)
				konfig.FromString(sr.ReadToEnd())
				ConfigPG.Refresh()
				fileName = "iagent.cfg"
				Me.Text = headerText + " - " + fileName
			Catch ex As Exception
				MsgBox("Hiba történt az XML megnyitása során: " + ex.Message, MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation)
			Finally
				If Not sr Is Nothing Then sr.Close()
				If Not fs Is Nothing Then fs.Close()
			End Try
		End If

		' Save is disabled at startup whether or not a file was loaded.
		SaveTBB.Enabled = False
	End Sub
End Class
