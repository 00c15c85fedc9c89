Namespace AdoNetOOP
Public Class TransactionBuilder
	''' <summary>
	''' Gets or sets query that will be execute
	''' </summary>
	''' <value>Contains SQL Query that will be execute</value>
	''' <returns>Represent SQL Query</returns>
	''' <remarks>Internally feed SQL Query to SQLCommand</remarks>
	Public Property Query As String
	''' <summary>
	''' Gets or sets objects to be fed as parameters that will
	''' fullfill Value defined in <see cref="Query"/>
	''' </summary>
	''' <value>Array of objects</value>
	''' <returns>Array of objects</returns>
	''' <remarks>Internally feed machine generated Parameter object from each object
	''' in DataSource to SQLParameters.
	''' An exception will be thrown if number of objects in DataSource and 
	''' Parameter declared in <see cref="Query"/> do not match</remarks>
	Public Property DataSource As Object()
	''' <summary>
	''' Dispose only drops the reference to the parameter values. Query keeps its text, so a new
	''' DataSource can be assigned and the builder used again.
	''' </summary>
	Public Sub Dispose()
		DataSource = Nothing
	End Sub
End Class
End Namespace
