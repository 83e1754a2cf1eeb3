' EditForm's designer code declares a field of this type; nothing creates or reads it.
Public Class NuSQLConfigDS
	Inherits DataSet
End Class
