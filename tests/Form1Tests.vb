Imports IG_Gantt_Issues
Imports Infragistics.Win.UltraWinGanttView
Imports Infragistics.Win.UltraWinSchedule
Imports Xunit

Public Class Form1Tests

    ''' <summary>
    ''' Shows the form before searching its controls, so whatever Form1 does when it is first shown
    ''' has already run. Single throws unless exactly one Gantt view is a direct child of the form.
    ''' </summary>
    Private Shared Function ShownGantt(form As Form1) As UltraGanttView
        form.Show()
        Return form.Controls.OfType(Of UltraGanttView)().Single()
    End Function

    <Fact>
    Public Sub ApplicationCreatesForm1WithTheGanttViewDocked()
        ' Reflection builds the VB application framework's MyApplication through its non-public
        ' constructor. It then calls OnCreateMainForm, which sets MainForm, so the test gets the
        ' same form the application starts with.
        Dim appType As Type = GetType(Form1).Assembly.GetType("IG_Gantt_Issues.My.MyApplication")
        Dim app As Object = Activator.CreateInstance(appType, True)
        Dim flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        appType.GetMethod("OnCreateMainForm", flags).Invoke(app, Nothing)
        Using form As Form1 = appType.GetProperty("MainForm", flags).GetValue(app)
            Assert.Equal(DockStyle.Fill, ShownGantt(form).Dock)
        End Using
    End Sub

    <Fact>
    Public Sub SamplePlanShowsThreeRootTasksWithTheirSubtasks()
        Using form As New Form1
            Dim calendar As UltraCalendarInfo = ShownGantt(form).CalendarInfo
            Dim roots As List(Of Task) = calendar.Tasks
            Assert.Equal({"Planning", "Implementation", "Testing"}, roots.Select(Function(t) t.Name))
            Assert.Equal({"Prepare Budget", "Allocate Teams"}, roots(0).Tasks.Select(Function(t) t.Name))
            Assert.Equal({"Installations", "Execution"}, roots(1).Tasks.Select(Function(t) t.Name))
            Assert.Equal({"TestPhase1", "TestPhase2"}, roots(2).Tasks.Select(Function(t) t.Name))

            ' Row 2 of the Tasks table is checked against roots(0).Tasks(1), Allocate Teams. This
            ' holds only while the table keeps the order Planning, Prepare Budget, Allocate Teams.
            Dim row As DataRow = CType(calendar.DataBindingsForTasks.DataSource, DataSet).Tables("Tasks").Rows(2)
            Assert.Equal(row("TaskStartTime"), roots(0).Tasks(1).StartDateTime)
            Assert.Equal(row("TaskDuration"), roots(0).Tasks(1).Duration)
            ' Together these two checks require MinDate <= start <= end <= MaxDate for every task,
            ' the window the Gantt view clips its bars to.
            Assert.All(AllTasks(calendar), Sub(t) Assert.InRange(t.StartDateTime, calendar.MinDate, t.EndDateTime))
            Assert.All(AllTasks(calendar), Sub(t) Assert.InRange(t.EndDateTime, t.StartDateTime, calendar.MaxDate))
        End Using
    End Sub

    <Fact>
    Public Sub PercentCompleteComesFromCodeAndData()
        Using form As New Form1
            ' Planning, Prepare Budget, Allocate Teams, Implementation, Installations, Execution,
            ' Testing, TestPhase1, TestPhase2
            Dim percents = AllTasks(ShownGantt(form).CalendarInfo).Select(Function(t) t.PercentComplete)
            ' The order is the one AllTasks gives, each root followed by its direct subtasks.
            Assert.Equal({0, 100, 50, 0, 60, 0, 0, 20, 0}, percents)
        End Using
    End Sub

    Private Shared Function AllTasks(calendar As UltraCalendarInfo) As IEnumerable(Of Task)
        ' Prepend puts each root ahead of its children, and only two levels are walked, so deeper
        ' subtasks would not be returned.
        Return calendar.Tasks.SelectMany(Function(root) root.Tasks.Prepend(root))
    End Function

End Class
