' A view of an iAgentConfigDS for the PropertyGrid: each property reads and writes the
' DataSet's one row.
Public Class iAgentConfig
	Private ds As iAgentConfigDS
	' False once a setting is changed; the saver sets it True again.
	Public saved As Boolean

	Public Sub New(ByVal ds As iAgentConfigDS)
		Me.ds = ds
		CreateNew()
	End Sub

	Private ReadOnly Property Row() As DataRow
		Get
			Return ds.Tables(0).Rows(0)
		End Get
	End Property

	Public Property ServerHost() As String
		Get
			Return CStr(Row("ServerHost"))
		End Get
		Set(ByVal Value As String)
			Row("ServerHost") = Value
			saved = False
		End Set
	End Property

	Public Property ServerPort() As Integer
		Get
			Return CInt(Row("ServerPort"))
		End Get
		Set(ByVal Value As Integer)
			Row("ServerPort") = Value
			saved = False
		End Set
	End Property

	Public Property AgentName() As String
		Get
			Return CStr(Row("AgentName"))
		End Get
		Set(ByVal Value As String)
			Row("AgentName") = Value
			saved = False
		End Set
	End Property

	' Replaces the settings with their default values.
	Public Sub CreateNew()
		ds.Clear()
		ds.Tables(0).Rows.Add(ds.Tables(0).NewRow())
		saved = True
	End Sub

	Public Overrides Function ToString() As String
		Return ds.GetXml()
	End Function

	' Reads the text into a DataSet of its own first, so that text which is not a config
	' leaves this one as it was.
	Public Sub FromString(ByVal text As String)
		Dim read As New iAgentConfigDS
		read.ReadXml(New System.IO.StringReader(text), XmlReadMode.IgnoreSchema)
		If read.Tables(0).Rows.Count <> 1 Then Throw New ApplicationException("A fájl nem iServer Agent konfiguráció.")

		ds.Clear()
		ds.Tables(0).ImportRow(read.Tables(0).Rows(0))
		saved = True
	End Sub
End Class
