' Stand-in for a commercial calendar control that no package registry serves: it only holds the
' tasks that Form1 binds, read from the bound rows.

Namespace Infragistics.Win.UltraWinSchedule

    Public Class UltraCalendarInfo
        Inherits System.ComponentModel.Component

        Private _tasks As List(Of Task)

        Public Sub New(container As System.ComponentModel.IContainer)
            container.Add(Me)
        End Sub

        Public ReadOnly Property DataBindingsForTasks As New TaskDataBindings
        Public ReadOnly Property DataBindingsForAppointments As New DataBindings
        Public ReadOnly Property DataBindingsForOwners As New DataBindings
        Public Property MinDate As Date = Date.MinValue
        Public Property MaxDate As Date = Date.MaxValue

        ' Filled from the bound rows the first time it is read once DataSource is set.
        Public ReadOnly Property Tasks As List(Of Task)
            Get
                If _tasks Is Nothing AndAlso DataBindingsForTasks.DataSource IsNot Nothing Then
                    _tasks = DataBindingsForTasks.ReadTasks()
                End If
                Return If(_tasks, New List(Of Task))
            End Get
        End Property

    End Class

    Public Class DataBindings
        Public Property BindingContextControl As Control
    End Class

    Public Class TaskDataBindings
        Inherits DataBindings

        Public Property DataSource As Object
        Public Property DataMember As String
        Public Property NameMember As String
        Public Property DurationMember As String
        Public Property StartDateTimeMember As String
        Public Property IdMember As String
        Public Property ParentTaskIdMember As String
        Public Property ConstraintMember As String
        Public Property PercentCompleteMember As String

        ' Reads the rows through the binding context, as bound controls do; a row whose parent id
        ' is DBNull is a root task, any other a subtask of the task with that id.
        Friend Function ReadTasks() As List(Of Task)
            Dim manager As CurrencyManager = BindingContextControl.BindingContext(DataSource, DataMember)
            Dim columns As System.ComponentModel.PropertyDescriptorCollection = manager.GetItemProperties()
            Dim roots As New List(Of Task)
            Dim byId As New Dictionary(Of Object, Task)
            For Each row As Object In manager.List
                Dim value = Function(member As String) If(member Is Nothing, DBNull.Value, columns(member).GetValue(row))
                Dim task As New Task With {
                    .Name = value(NameMember).ToString(),
                    .StartDateTime = value(StartDateTimeMember),
                    .Duration = value(DurationMember)}
                If Not IsDBNull(value(ConstraintMember)) Then task.Constraint = value(ConstraintMember)
                If Not IsDBNull(value(PercentCompleteMember)) Then task.PercentComplete = value(PercentCompleteMember)
                byId(value(IdMember)) = task
                Dim parentId As Object = value(ParentTaskIdMember)
                If IsDBNull(parentId) Then roots.Add(task) Else byId(parentId).Tasks.Add(task)
            Next
            Return roots
        End Function
    End Class

    Public Class Task
        Public Property Name As String
        Public Property StartDateTime As Date
        Public Property Duration As TimeSpan
        Public Property Constraint As Integer
        Public Property PercentComplete As Integer
        Public ReadOnly Property Tasks As New List(Of Task)

        Public ReadOnly Property EndDateTime As Date
            Get
                Return StartDateTime + Duration
            End Get
        End Property
    End Class

End Namespace
