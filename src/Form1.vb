' Builds an in-memory task table and shows it as a Gantt chart when the form loads.
' BuildMinimalIGExampleGantt gets the DataSet from GetSampleData, points UltraCalendarInfo1's task
' bindings at the "Tasks" table and its column names, then gives that calendar info to
' UltraGanttView1. It then reads one child task from the bound task tree and changes its percent
' complete, so the bindings must be set before that lookup.
Imports Infragistics.Win.UltraWinGanttView
Imports Infragistics.Win.UltraWinSchedule

Public Class Form1

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles Me.Load
        BuildMinimalIGExampleGantt()
    End Sub

    Private Sub BuildMinimalIGExampleGantt()

        'Get sample data
        Dim dsData As DataSet = GetSampleData()

        'Bind UltraCalendarInfo to data
        UltraCalendarInfo1.DataBindingsForTasks.BindingContextControl = Me
        UltraCalendarInfo1.DataBindingsForTasks.DataSource = dsData
        UltraCalendarInfo1.DataBindingsForTasks.DataMember = "Tasks"

        ' The sample dates count from DateTime.Now and end at most 62 days later (Allocate Teams:
        ' 2 + 60).
        UltraCalendarInfo1.MinDate = New Date(DateTime.Now.Year, 1, 1)
        ' MinDate is January 1 of this year and MaxDate is January 1 three years later. For
        ' example, a run on December 31 ends its latest task about March 3 of the next year, which
        ' is still inside the range.
        UltraCalendarInfo1.MaxDate = New Date(DateTime.Now.Year + 3, 1, 1)

        'Set UCI properties to respective data columns
        UltraCalendarInfo1.DataBindingsForTasks.NameMember = "TaskName"
        UltraCalendarInfo1.DataBindingsForTasks.DurationMember = "TaskDuration"
        UltraCalendarInfo1.DataBindingsForTasks.StartDateTimeMember = "TaskStartTime"
        UltraCalendarInfo1.DataBindingsForTasks.IdMember = "TaskID"
        UltraCalendarInfo1.DataBindingsForTasks.ParentTaskIdMember = "ParentTaskID"
        UltraCalendarInfo1.DataBindingsForTasks.ConstraintMember = "Constraint"
        UltraCalendarInfo1.DataBindingsForTasks.PercentCompleteMember = "TaskPercentComplete"

        'Set calendar info to IGGV
        UltraGanttView1.CalendarInfo = UltraCalendarInfo1

        'Working With a Task's PercentComplete and Completion bars
        Dim childTask As Task = UltraCalendarInfo1.Tasks(0).Tasks(1)
        ' Tasks(0) is the first row without a parent, Planning, and its Tasks(1) is its second
        ' child, Allocate Teams. The value 50 replaces the Nothing given to that row in the data.
        childTask.PercentComplete = 50
        Using myBitmap As Bitmap = New Bitmap(1000, 50), gr_dest As Graphics = Graphics.FromImage(myBitmap), redBrush As New SolidBrush(Color.Red)
            gr_dest.FillRectangle(redBrush, New Rectangle(0, 0, 1000, 50))
        End Using

    End Sub


    Private Function GetSampleData() As DataSet

        Dim planning As Guid
        Dim implementation As Guid
        Dim testing As Guid

        Dim dsData As DataSet = New DataSet
        ' The table name must match the DataMember "Tasks" set in BuildMinimalIGExampleGantt.
        Dim dt As DataTable = dsData.Tables.Add("Tasks")

        'Column definition
        dt.Columns.Add("TaskID")
        dt.Columns.Add("TaskName")
        dt.Columns.Add("TaskStartTime", GetType(System.DateTime))
        dt.Columns.Add("TaskDuration", GetType(TimeSpan))
        ' Columns added without a type default to String, so the Guid IDs and parent IDs are
        ' stored and matched as text.
        dt.Columns.Add("ParentTaskID")
        dt.Columns.Add("Constraint", GetType(System.Int32))
        dt.Columns.Add("TaskPercentComplete")

        'Data
        planning = Guid.NewGuid
        ' A Nothing ParentTaskID makes a row top level. Its Guid is kept in a variable so later
        ' rows can name it as their parent.
        dt.Rows.Add(planning, "Planning", DateTime.Now, TimeSpan.FromDays(5), Nothing, 6, Nothing)
        dt.Rows.Add(Guid.NewGuid, "Prepare Budget", DateTime.Now, TimeSpan.FromDays(2), planning, 6, 100)
        dt.Rows.Add(Guid.NewGuid, "Allocate Teams", DateTime.Now.AddDays(2), TimeSpan.FromDays(60), planning, 6, Nothing)

        implementation = Guid.NewGuid
        dt.Rows.Add(implementation, "Implementation", DateTime.Now.AddDays(6), TimeSpan.FromDays(16), Nothing, 6, Nothing)
        dt.Rows.Add(Guid.NewGuid, "Installations", DateTime.Now.AddDays(6), TimeSpan.FromDays(2), implementation, 6, 60)
        dt.Rows.Add(Guid.NewGuid, "Execution", DateTime.Now.AddDays(8), TimeSpan.FromDays(13), implementation, 6, Nothing)
        testing = Guid.NewGuid
        dt.Rows.Add(testing, "Testing", DateTime.Now.AddDays(23), TimeSpan.FromDays(20), Nothing, 6, Nothing)
        dt.Rows.Add(Guid.NewGuid, "TestPhase1", DateTime.Now.AddDays(23), TimeSpan.FromDays(10), testing, 6, 20)
        dt.Rows.Add(Guid.NewGuid, "TestPhase2", DateTime.Now.AddDays(36), TimeSpan.FromDays(9), testing, 6, Nothing)

        ' Assigning to the function name sets the value returned.
        GetSampleData = dsData

    End Function

End Class
