' The agent's settings: one table whose one row holds a typed column for each setting.
' Its XML is what a .cfg file holds.
Public Class iAgentConfigDS
	Inherits DataSet

	Public Sub New()
		MyBase.New()
		Me.DataSetName = "iAgentConfigDS"
		Dim table As DataTable = Me.Tables.Add("iAgentConfig")
		table.Columns.Add("ServerHost", GetType(String)).DefaultValue = "localhost"
		table.Columns.Add("ServerPort", GetType(Integer)).DefaultValue = 8000
		table.Columns.Add("AgentName", GetType(String)).DefaultValue = "iagent"
	End Sub
End Class
