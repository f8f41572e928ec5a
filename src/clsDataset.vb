''' <summary>
''' Gives the screen the empty tender table it fills and binds. CreateTblMstTender builds a new
''' DataTable on each call, so callers never share rows. It declares 17 typed columns in a fixed
''' order. Then it gives every column a default, so a row made with NewRow holds no DBNull. Each
''' default is set by looking the column up again by name, so a name must be spelled the same in
''' both places.
''' </summary>
Public Class clsDataset

    ''' <summary>
    ''' Builds the schema of the tender table that the screen lists and binds.
    ''' </summary>
    Shared Function CreateTblMstTender() As DataTable
        ' The name matters wherever the table is written as XML: DataTable.WriteXml, as used by
        ' clsUtil.GetDataTableSize, refuses a table that has no name.
        Dim result As New DataTable("tbl_MstTender")

        ' One DataColumn variable is reused for every column, and each Add hands that column to
        ' the table. Adding a second column under a name already present throws
        ' DuplicateNameException.
        With result
            ' Declaration DataColumn
            Dim myDataColumn As DataColumn

            ' Create Column1: tender_id
            myDataColumn = New DataColumn("tender_id", Type.GetType("System.String"))
            .Columns.Add(myDataColumn)
            ' Create Column2: tender_name
            myDataColumn = New DataColumn("tender_name", Type.GetType("System.String"))
            .Columns.Add(myDataColumn)
            ' Create Column3: tender_date
            myDataColumn = New DataColumn("tender_date", Type.GetType("System.DateTime"))
            .Columns.Add(myDataColumn)
            ' Create Column4: tender_descr
            myDataColumn = New DataColumn("tender_descr", Type.GetType("System.String"))
            .Columns.Add(myDataColumn)
            ' Create Column5: tender_idr
            myDataColumn = New DataColumn("tender_idr", Type.GetType("System.Decimal"))
            .Columns.Add(myDataColumn)
            ' Create Column6: tender_foreign
            myDataColumn = New DataColumn("tender_foreign", Type.GetType("System.Decimal"))
            .Columns.Add(myDataColumn)
            ' Create Column7: tender_foreignrate
            myDataColumn = New DataColumn("tender_foreignrate", Type.GetType("System.Decimal"))
            .Columns.Add(myDataColumn)
            ' Create Column8: tender_isclosed
            myDataColumn = New DataColumn("tender_isclosed", Type.GetType("System.Boolean"))
            .Columns.Add(myDataColumn)
            ' Create Column9: tender_isposted
            myDataColumn = New DataColumn("tender_isposted", Type.GetType("System.Boolean"))
            .Columns.Add(myDataColumn)
            ' Create Column10: tender_createby
            myDataColumn = New DataColumn("tender_createby", Type.GetType("System.String"))
            .Columns.Add(myDataColumn)
            ' Create Column11: tender_createdate
            myDataColumn = New DataColumn("tender_createdate", Type.GetType("System.DateTime"))
            .Columns.Add(myDataColumn)
            ' Create Column12: tender_modifyby
            myDataColumn = New DataColumn("tender_modifyby", Type.GetType("System.String"))
            .Columns.Add(myDataColumn)
            ' Create Column13: tender_modifydate
            myDataColumn = New DataColumn("tender_modifydate", Type.GetType("System.DateTime"))
            .Columns.Add(myDataColumn)
            ' Create Column14: project_id
            myDataColumn = New DataColumn("project_id", Type.GetType("System.String"))
            .Columns.Add(myDataColumn)
            ' Create Column15: project_name
            myDataColumn = New DataColumn("project_name", Type.GetType("System.String"))
            .Columns.Add(myDataColumn)
            ' Create Column16: strukturunit_id
            myDataColumn = New DataColumn("strukturunit_id", Type.GetType("System.String"))
            .Columns.Add(myDataColumn)
            ' Create Column17: currency_id
            myDataColumn = New DataColumn("currency_id", Type.GetType("System.String"))
            .Columns.Add(myDataColumn)

            ' Defaults can only be set once the columns exist. A name missing from Columns gives
            ' Nothing, and the assignment then throws NullReferenceException.
            .Columns("tender_id").DefaultValue = ""
            .Columns("tender_name").DefaultValue = ""
            ' Now is read once, when the table is built, so every row created later gets that same
            ' moment as its default and not the moment the row is made. A table built when the
            ' screen opens and used an hour later still stamps the opening time.
            .Columns("tender_date").DefaultValue = Now
            .Columns("tender_descr").DefaultValue = ""
            ' DataColumn converts the Integer 0 to the column's Decimal type. On the Boolean
            ' columns below, the same 0 becomes False.
            .Columns("tender_idr").DefaultValue = 0
            .Columns("tender_foreign").DefaultValue = 0
            .Columns("tender_foreignrate").DefaultValue = 0
            .Columns("tender_isclosed").DefaultValue = 0
            .Columns("tender_isposted").DefaultValue = 0
            .Columns("tender_createby").DefaultValue = ""
            .Columns("tender_createdate").DefaultValue = Now
            .Columns("tender_modifyby").DefaultValue = ""
            .Columns("tender_modifydate").DefaultValue = Now
            .Columns("project_id").DefaultValue = ""
            .Columns("project_name").DefaultValue = ""
            .Columns("strukturunit_id").DefaultValue = ""
            .Columns("currency_id").DefaultValue = ""
        End With

        Return result
    End Function
End Class
