' Stands in for GridEXExporter of the Janus GridEX control: writes the grid's rows as an Excel XML spreadsheet.

Namespace Export
    Public Class GridEXExporter
        Private Const SS As String = "urn:schemas-microsoft-com:office:spreadsheet"

        Public Property GridEX As GridEX
        Public Property ExportMode As ExportMode
        ''' <summary>The grid has no child tables or collapsed groups, so these two change nothing.</summary>
        Public Property IncludeChildTables As Boolean
        Public Property IncludeCollapsedRows As Boolean
        Public Property IncludeHeaders As Boolean

        ''' <summary>Writes the visible columns of the grid's rows (filtered and sorted as shown), captions first
        ''' when IncludeHeaders, as an XML spreadsheet that Excel opens. The stream stays open.</summary>
        Public Sub Export(stream As Stream)
            Dim cols As List(Of GridEXColumn) = GridEX.RootTable.Columns.Where(Function(c) c.Visible).ToList()
            Using w As XmlWriter = XmlWriter.Create(stream, New XmlWriterSettings With {.Indent = True, .CloseOutput = False})
                w.WriteStartDocument()
                w.WriteProcessingInstruction("mso-application", "progid=""Excel.Sheet""")
                w.WriteStartElement("", "Workbook", SS)
                w.WriteAttributeString("xmlns", "ss", Nothing, SS)
                w.WriteStartElement("", "Worksheet", SS)
                w.WriteAttributeString("ss", "Name", SS, "Sheet1")
                w.WriteStartElement("", "Table", SS)
                If IncludeHeaders Then WriteRow(w, cols.Select(Function(c) CObj(c.Caption)))
                For Each row As GridEXRow In GridEX.GetRows()
                    WriteRow(w, cols.Select(Function(c) row.Cells(c.Index).Value))
                Next
                w.WriteEndDocument()
            End Using
        End Sub

        Private Shared Sub WriteRow(w As XmlWriter, values As IEnumerable(Of Object))
            w.WriteStartElement("", "Row", SS)
            For Each v As Object In values
                w.WriteStartElement("", "Cell", SS)
                If v IsNot Nothing AndAlso Not IsDBNull(v) Then
                    Dim number As Boolean = TypeOf v Is IConvertible AndAlso Not TypeOf v Is String AndAlso Not TypeOf v Is Boolean AndAlso Not TypeOf v Is Date AndAlso IsNumeric(v)
                    w.WriteStartElement("", "Data", SS)
                    w.WriteAttributeString("ss", "Type", SS, If(number, "Number", "String"))
                    w.WriteString(If(number, Convert.ToString(v, CultureInfo.InvariantCulture), Convert.ToString(v)))
                    w.WriteEndElement()
                End If
                w.WriteEndElement()
            Next
            w.WriteEndElement()
        End Sub
    End Class
End Namespace
