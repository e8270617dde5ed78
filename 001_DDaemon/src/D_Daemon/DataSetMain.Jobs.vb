Namespace D_Daemon
Partial Public Class DataSetMain
    
    ' The job list's columns, in the order JobsTableAdapter.FillJobs returns them. RefreshJobs
    ' reads column 0 as the job id and column 6 as the read flag (0 while the job waits).
    Partial Public Class JobsDataTable
        
        ''' <summary>
        ''' StateName holds the text status that FillJobs' query works out for each job. When the
        ''' job's State is 'D' it gets the approved text. Otherwise it gets the read text once
        ''' Readed is non-zero, and the sent text in every other case.
        ''' </summary>
        Private columnStateName As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' ReadCount is filled from the same expression as Readed (null read as 0), so after a fill
        ''' the two columns hold the same number.
        ''' </summary>
        Private columnReadCount As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' ShID is also filled from Jobs.XRecID, so it repeats the row's id. Unlike XRecID, it
        ''' carries no uniqueness or null rule in this table.
        ''' </summary>
        Private columnShID As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' Each of these accessors returns the column object that InitClass created or InitColumns
        ''' re-bound. It is Nothing until one of those two has run.
        ''' </summary>
        Public Function XRecIdColumn() As Global.System.Data.DataColumn
            Return Me.columnXRecID
        End Function
        
        Public Function JubTypeColumn() As Global.System.Data.DataColumn
            Return Me.columnJubType
        End Function
        
        Public Function ImportanceTypeColumn() As Global.System.Data.DataColumn
            Return Me.columnImportanceType
        End Function
        
        Public Function StartDateColumn() As Global.System.Data.DataColumn
            Return Me.columnStartDate
        End Function
        
        Public Function FinalDateColumn() As Global.System.Data.DataColumn
            Return Me.columnFinalDate
        End Function
        
        Public Function SubjectColumn() As Global.System.Data.DataColumn
            Return Me.columnSubject
        End Function
        
        Public Function ReadedColumn() As Global.System.Data.DataColumn
            Return Me.columnReaded
        End Function
        
        Public Function FinalColumn() As Global.System.Data.DataColumn
            Return Me.columnFinal
        End Function
        
        Public Function IsDiedColumn() As Global.System.Data.DataColumn
            Return Me.columnIsDied
        End Function
        
        Public Function MainStatusColumn() As Global.System.Data.DataColumn
            Return Me.columnMainStatus
        End Function
        
        Public Function AuthorNameColumn() As Global.System.Data.DataColumn
            Return Me.columnAuthorName
        End Function
        
        Public Function ExecutorNameColumn() As Global.System.Data.DataColumn
            Return Me.columnExecutorName
        End Function
        
        Public Function TMNameColumn() As Global.System.Data.DataColumn
            Return Me.columnTMName
        End Function
        
        Public Function TMIdColumn() As Global.System.Data.DataColumn
            Return Me.columnTMId
        End Function
        
        ''' <summary>
        ''' The count includes rows marked deleted whose changes have not yet been accepted, since
        ''' those stay in Rows until then.
        ''' </summary>
        Public Function GetRowCount() As Integer
            Return Me.Rows.Count
        End Function
        
        ''' <summary>
        ''' Index runs from 0 to GetRowCount() - 1; outside that range Rows throws. The cast expects
        ''' every row in the table to be a JobsRow.
        ''' </summary>
        Public Function GetRowAt(ByVal index As Integer) As JobsRow
            Return CType(Me.Rows(index),JobsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitColumns()
            Me.columnXRecID = MyBase.Columns("XRecID")
            Me.columnJubType = MyBase.Columns("JubType")
            Me.columnImportanceType = MyBase.Columns("ImportanceType")
            Me.columnStartDate = MyBase.Columns("StartDate")
            Me.columnFinalDate = MyBase.Columns("FinalDate")
            Me.columnSubject = MyBase.Columns("Subject")
            Me.columnReaded = MyBase.Columns("Readed")
            Me.columnFinal = MyBase.Columns("Final")
            Me.columnIsDied = MyBase.Columns("IsDied")
            Me.columnMainStatus = MyBase.Columns("MainStatus")
            Me.columnAuthorName = MyBase.Columns("AuthorName")
            Me.columnExecutorName = MyBase.Columns("ExecutorName")
            Me.columnTMName = MyBase.Columns("TMName")
            Me.columnTMId = MyBase.Columns("TMId")
            Me.columnStateName = MyBase.Columns("StateName")
            Me.columnReadCount = MyBase.Columns("ReadCount")
            Me.columnShID = MyBase.Columns("ShID")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnXRecID = New Global.System.Data.DataColumn("XRecID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnXRecID)
            Me.columnJubType = New Global.System.Data.DataColumn("JubType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJubType)
            Me.columnImportanceType = New Global.System.Data.DataColumn("ImportanceType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnImportanceType)
            Me.columnStartDate = New Global.System.Data.DataColumn("StartDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStartDate)
            Me.columnFinalDate = New Global.System.Data.DataColumn("FinalDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFinalDate)
            Me.columnSubject = New Global.System.Data.DataColumn("Subject", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSubject)
            Me.columnReaded = New Global.System.Data.DataColumn("Readed", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReaded)
            Me.columnFinal = New Global.System.Data.DataColumn("Final", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFinal)
            Me.columnIsDied = New Global.System.Data.DataColumn("IsDied", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsDied)
            Me.columnMainStatus = New Global.System.Data.DataColumn("MainStatus", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMainStatus)
            Me.columnAuthorName = New Global.System.Data.DataColumn("AuthorName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAuthorName)
            Me.columnExecutorName = New Global.System.Data.DataColumn("ExecutorName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExecutorName)
            Me.columnTMName = New Global.System.Data.DataColumn("TMName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTMName)
            Me.columnTMId = New Global.System.Data.DataColumn("TMId", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTMId)
            Me.columnStateName = New Global.System.Data.DataColumn("StateName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStateName)
            Me.columnReadCount = New Global.System.Data.DataColumn("ReadCount", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReadCount)
            Me.columnShID = New Global.System.Data.DataColumn("ShID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShID)
            ' The final True makes this constraint the primary key. With a key present,
            ' DataAdapter.Fill refreshes a row whose XRecID is already in the table instead of
            ' adding a second one. So with ClearBeforeFill off, rows are updated in place, and
            ' jobs the query no longer returns stay in the table.
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnXRecID}, true))
            Me.columnXRecID.AllowDBNull = false
            Me.columnXRecID.Unique = true
            ' The query selects Jobs.StartDate without ISNULL, so a job with no start date makes
            ' the fill throw rather than load a blank date.
            Me.columnStartDate.AllowDBNull = false
            ' A subject longer than 255 characters likewise makes the fill throw, because the
            ' query passes Subject through untrimmed.
            Me.columnSubject.MaxLength = 255
        End Sub
    End Class
End Class
End Namespace
