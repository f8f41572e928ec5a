' Stand-in for the wsTD03 web service server, which cannot be had here: a SOAP 1.1 endpoint on HttpListener
' (127.0.0.1, port from the first argument) answering the three operations of the proxy
' TD03WS.WSServices.wsTD03 through the database functions. It checks no web user or password.
Imports System.IO
Imports System.Net
Imports System.Xml
Imports System.Xml.Serialization
Imports Npgsql

''' <summary>
''' Main reads the DSN once into the shared Dsn and then answers requests one at a time in a loop
''' that never ends. Answer opens a new Npgsql connection for each request and dispatches on the
''' local name of the SOAP body's first element. Any failure inside the body is written as a SOAP
''' Fault with status 500 in place of the operation's response, and the loop moves on to the next
''' request.
''' </summary>
Module Server
    Const SoapNs As String = "http://schemas.xmlsoap.org/soap/envelope/"
    Const Tns As String = "http://tempuri.org/"
    Const XsiNs As String = "http://www.w3.org/2001/XMLSchema-instance"
    Const TableName As String = "tbl_MstTender_Temp"

    ReadOnly DataSetSerializer As New XmlSerializer(GetType(DataSet), New XmlRootAttribute("tbl_DataSet") With {.Namespace = Tns})
    Dim Dsn As String

    Sub Main(ByVal args() As String)
        ' The module's DSN setting, less the OLE DB provider name; unpooled, as the start script may reload the database.
        Dim settings As New DataSet
        settings.ReadXml(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TD03WS.settings.xml"))
        Dim builder As New Common.DbConnectionStringBuilder With {
            .ConnectionString = settings.Tables("tbl_MstSetting").Select("setting_name = 'DSN'")(0)("setting_value")}
        builder.Remove("Provider")
        builder("Pooling") = False
        Dsn = builder.ConnectionString
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://127.0.0.1:" & args(0) & "/")
        listener.Start()
        Console.WriteLine("wsTD03 stand-in listening on port " & args(0))
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Try
                Answer(context)
            Catch ex As Exception
                Console.WriteLine(ex)
            End Try
        Loop
    End Sub

    Private Sub Answer(ByVal context As HttpListenerContext)
        Dim request As New XmlDocument
        request.Load(context.Request.InputStream)
        Dim names As New XmlNamespaceManager(request.NameTable)
        names.AddNamespace("s", SoapNs)
        Dim operation As XmlElement = request.SelectSingleNode("/s:Envelope/s:Body/*", names)
        Dim arg = Function(name As String) operation(name, Tns)

        Dim response As New MemoryStream
        Using writer As XmlWriter = XmlWriter.Create(response)
            writer.WriteStartElement("soap", "Envelope", SoapNs)
            writer.WriteAttributeString("xmlns", "xsi", Nothing, XsiNs)
            writer.WriteAttributeString("xmlns", "xsd", Nothing, "http://www.w3.org/2001/XMLSchema")
            writer.WriteStartElement("soap", "Body", SoapNs)
            Try
                Using connection As New NpgsqlConnection(Dsn)
                    connection.Open()
                    Select Case operation.LocalName
                        Case "uiMstTender_Save"
                            Dim data As DataSet = DataSetSerializer.Deserialize(New XmlNodeReader(arg("tbl_DataSet")))
                            Dim tenderId As String = Save(connection, data.Tables(TableName).Rows(0), arg("UserName").InnerText)
                            WriteResult(writer, operation.LocalName)
                            writer.WriteStartElement("tender_id", Tns)
                            writer.WriteAttributeString("type", XsiNs, "xsd:string")
                            writer.WriteString(tenderId)
                            writer.WriteEndElement()
                            DataSetSerializer.Serialize(writer, data)
                        Case "uiMstTender_DeleteRow"
                            Run(connection, "td03_msttender_delete", arg("tender_id").InnerText).ExecuteNonQuery()
                            WriteResult(writer, operation.LocalName)
                        Case "uiMstTender_OpenRowMaster"
                            Dim table As DataTable = TD03WS.clsDataset.CreateTblMstTender()
                            table.TableName = TableName
                            Dim command = Run(connection, "td03_msttender_select", arg("channel_id").InnerText, arg("tender_id").InnerText)
                            Call New NpgsqlDataAdapter(command).Fill(table)
                            Dim data As New DataSet
                            data.Tables.Add(table)
                            WriteResult(writer, operation.LocalName)
                            DataSetSerializer.Serialize(writer, data)
                        Case Else
                            Throw New InvalidOperationException("Unknown operation " & operation.LocalName)
                    End Select
                    writer.WriteEndElement()
                End Using
            Catch ex As Exception
                context.Response.StatusCode = 500
                writer.WriteStartElement("soap", "Fault", SoapNs)
                writer.WriteElementString("faultcode", "soap:Server")
                writer.WriteElementString("faultstring", ex.Message)
                writer.WriteEndElement()
            End Try
            writer.WriteEndElement()
            writer.WriteEndElement()
        End Using
        context.Response.ContentType = "text/xml; charset=utf-8"
        context.Response.OutputStream.Write(response.ToArray(), 0, CInt(response.Length))
        context.Response.Close()
    End Sub

    Private Sub WriteResult(ByVal writer As XmlWriter, ByVal operation As String)
        writer.WriteStartElement(operation & "Response", Tns)
        writer.WriteElementString(operation & "Result", Tns, "true")
    End Sub

    ' A stored procedure call with its arguments in order.
    Private Function Run(ByVal connection As NpgsqlConnection, ByVal procedure As String, ByVal ParamArray args() As Object) As NpgsqlCommand
        Dim command As New NpgsqlCommand With {.Connection = connection}
        Dim placeholders As New List(Of String)
        For Each value As Object In args
            placeholders.Add("@p" & placeholders.Count)
            command.Parameters.AddWithValue(placeholders.Last.Substring(1), If(value, DBNull.Value))
        Next
        command.CommandText = "SELECT * FROM " & procedure & "(" & String.Join(", ", placeholders) & ")"
        Return command
    End Function

    ' An added row goes to the insert procedure, a modified one to the update; the saved values are written back.
    Private Function Save(ByVal connection As NpgsqlConnection, ByVal row As DataRow, ByVal userName As String) As String
        Dim isNew As Boolean = row.RowState = DataRowState.Added
        Dim command = Run(connection, If(isNew, "td03_msttender_insert", "td03_msttender_update"),
            row("tender_id"), row("tender_name"), row("tender_date"), row("tender_descr"),
            row("tender_idr"), row("tender_foreign"), row("tender_foreignrate"),
            row("tender_isclosed"), row("tender_isposted"),
            If(isNew, userName, row("tender_createby")), row("tender_createdate"),
            If(isNew, row("tender_modifyby"), userName), row("tender_modifydate"),
            row("project_id"), row("strukturunit_id"), row("currency_id"))
        Dim saved As New DataTable
        Call New NpgsqlDataAdapter(command).Fill(saved)
        For Each column As DataColumn In row.Table.Columns
            If saved.Columns.Contains(column.ColumnName) Then row(column) = saved.Rows(0)(column.ColumnName)
        Next
        row.Table.AcceptChanges()
        Return row("tender_id")
    End Function
End Module
