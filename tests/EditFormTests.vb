Imports FOLTnet

' The jobs of the editor, run through EditForm as its Sub Main creates it, with no file dialog
' opened; Answer answers the message boxes. Each test starts the form in a folder of its own,
' the working directory from which it loads iagent.cfg.
Public Class EditFormTests
	Implements IDisposable

	Private ReadOnly oldDir As String = Environment.CurrentDirectory
	Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
	Private form As EditForm

	Public Sub New()
		Directory.CreateDirectory(dir)
		Environment.CurrentDirectory = dir
	End Sub

	Public Sub Dispose() Implements IDisposable.Dispose
		If Not form.IsDisposed Then
			Konfig().saved = True
			form.Close()
		End If
		Environment.CurrentDirectory = oldDir
		Directory.Delete(dir, True)
	End Sub

	Private Sub Start()
		form = New EditForm()
		form.Show()
	End Sub

	Private Function Konfig() As iAgentConfig
		Return CType(form.ConfigPG.SelectedObject, iAgentConfig)
	End Function

	' Sets a setting through its item in the grid (Mono's GridEntry.SetValue), as a user's edit
	' does: the grid raises PropertyValueChanged.
	Private Sub Edit(ByVal name As String, ByVal value As Object)
		Dim item As Object = form.ConfigPG.SelectedGridItem.Parent.GridItems(name)
		Dim hiba As String = Nothing
		Assert.True(item.SetValue(value, hiba), hiba)
	End Sub

	' Answers the message boxes that the next step opens, in turn, as a user's clicks do.
	Private Sub Answer(ByVal ParamArray answers As DialogResult())
		Dim left As New Queue(Of DialogResult)(answers)
		Dim clicker As New Timer With {.Interval = 50}
		AddHandler clicker.Tick, Sub()
			For Each box As Form In Application.OpenForms
				If box IsNot form AndAlso box.Visible AndAlso left.Count > 0 Then box.DialogResult = left.Dequeue() : Exit For
			Next
			If left.Count = 0 Then clicker.Dispose()
		End Sub
		clicker.Start()
	End Sub

	Private Sub WriteIagentCfg(ByVal host As String, ByVal port As Integer, ByVal name As String)
		File.WriteAllText("iagent.cfg", "<iAgentConfigDS><iAgentConfig><ServerHost>" & host & "</ServerHost><ServerPort>" & port & "</ServerPort><AgentName>" & name & "</AgentName></iAgentConfig></iAgentConfigDS>")
	End Sub

	<Fact()> Public Sub StartShowsDefaultSettingsWithSaveDisabled()
		Start()
		Assert.Equal("iServer Agent Config Editor", form.Text)
		Assert.Equal("File", form.Menu.MenuItems(0).Text)
		Assert.Equal(3, form.ToolBar1.Buttons.Count)
		Assert.Equal("localhost", Konfig().ServerHost)
		Assert.False(form.SaveTBB.Enabled)
	End Sub

	<Fact()> Public Sub StartLoadsIagentCfgFromTheWorkingDirectory()
		WriteIagentCfg("szerver", 9100, "ugynok")
		Start()
		Assert.Equal("szerver", Konfig().ServerHost)
		Assert.Equal(9100, Konfig().ServerPort)
		Assert.Equal("iServer Agent Config Editor - iagent.cfg", form.Text)
	End Sub

	<Fact()> Public Sub EditChangesTheConfigEnablesSaveAndMarksItUnsaved()
		Start()
		Edit("ServerPort", 9200)
		Assert.Equal(9200, Konfig().ServerPort)
		Assert.True(form.SaveTBB.Enabled)
		Assert.False(Konfig().saved)
	End Sub

	<Fact()> Public Sub NewBringsBackTheDefaultsAndThePlainTitle()
		WriteIagentCfg("szerver", 9100, "ugynok")
		Start()
		form.MenuNew.PerformClick()
		Assert.Equal("localhost", Konfig().ServerHost)
		Assert.Equal("iagent", Konfig().AgentName)
		Assert.Equal("iServer Agent Config Editor", form.Text)
	End Sub

	' A saved file, opened again, shows the same settings.
	<Fact()> Public Sub SaveWritesTheFileThatOpensWithTheSameSettings()
		WriteIagentCfg("szerver", 9100, "ugynok")
		Start()
		Edit("ServerPort", 9300)
		Edit("AgentName", "masik")
		form.MenuSave.PerformClick()
		Assert.True(Konfig().saved)
		Assert.False(form.SaveTBB.Enabled)

		Dim opened As New iAgentConfig(New iAgentConfigDS)
		opened.FromString(File.ReadAllText("iagent.cfg"))
		Assert.Equal("szerver", opened.ServerHost)
		Assert.Equal(9300, opened.ServerPort)
		Assert.Equal("masik", opened.AgentName)
	End Sub

	' Open and the load at start keep the config when the file is not a config.
	<Theory()>
	<InlineData("nem XML")>
	<InlineData("<iAgentConfigDS />")>
	<InlineData("<iAgentConfigDS><iAgentConfig><ServerPort>sok</ServerPort></iAgentConfig></iAgentConfigDS>")>
	Public Sub FromStringOfWhatIsNotAConfigThrowsAndKeepsTheConfig(ByVal text As String)
		Start()
		Edit("ServerHost", "szerver")
		Assert.ThrowsAny(Of Exception)(Sub() Konfig().FromString(text))
		Assert.Equal("szerver", Konfig().ServerHost)
		Assert.False(Konfig().saved)
	End Sub

	' Yes in New and in closing, then a save that fails, keeps the edit and the window.
	<Fact()> Public Sub YesWithAFailedSaveKeepsTheUnsavedSettings()
		WriteIagentCfg("szerver", 9100, "ugynok")
		Start()
		Edit("ServerPort", 9200)
		' A folder in the file's place makes the save fail.
		File.Delete("iagent.cfg")
		Directory.CreateDirectory("iagent.cfg")
		Answer(DialogResult.Yes, DialogResult.OK)
		form.MenuNew.PerformClick()
		Assert.Equal(9200, Konfig().ServerPort)
		Answer(DialogResult.Yes, DialogResult.OK)
		form.MenuExit.PerformClick()
		Assert.False(form.IsDisposed)
		Assert.False(Konfig().saved)
	End Sub

	<Fact()> Public Sub ExitWithNothingUnsavedClosesWithoutAsking()
		Start()
		form.MenuExit.PerformClick()
		Assert.True(form.IsDisposed)
	End Sub
End Class
