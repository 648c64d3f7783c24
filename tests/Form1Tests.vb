Imports IG_Gantt_Issues
Imports Infragistics.Win.UltraWinGanttView
Imports Infragistics.Win.UltraWinSchedule
Imports Xunit

Public Class Form1Tests

    Private Shared Function ShownGantt(form As Form1) As UltraGanttView
        form.Show()
        Return form.Controls.OfType(Of UltraGanttView)().Single()
    End Function

    <Fact>
    Public Sub ApplicationCreatesForm1WithTheGanttViewDocked()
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

            Dim row As DataRow = CType(calendar.DataBindingsForTasks.DataSource, DataSet).Tables("Tasks").Rows(2)
            Assert.Equal(row("TaskStartTime"), roots(0).Tasks(1).StartDateTime)
            Assert.Equal(row("TaskDuration"), roots(0).Tasks(1).Duration)
        End Using
    End Sub

End Class
