Public Class clsUtil

    ''' <summary>
    ''' The value, or [default] when the value is DBNull or Nothing.
    ''' </summary>
    Public Shared Function IsDbNull(ByVal value As Object, ByVal [default] As Object) As Object
        If value Is Nothing OrElse TypeOf value Is DBNull Then Return [default]
        Return value
    End Function

    ''' <summary>
    ''' The size of the table's content as XML, to tell whether it was edited.
    ''' </summary>
    Public Shared Function GetDataTableSize(ByVal table As DataTable) As Long
        Dim writer As New System.IO.StringWriter
        table.WriteXml(writer)
        Return writer.ToString().Length
    End Function
End Class
