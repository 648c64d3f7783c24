' Stand-in for a commercial Gantt chart control that no package registry serves: it draws the
' calendar's tasks plainly, a row each with the name on the left and a bar on a time scale.

Imports Infragistics.Win.UltraWinSchedule

Namespace Infragistics.Win.UltraWinGanttView

    Public Class UltraGanttView
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Private _calendarInfo As UltraCalendarInfo

        Public Sub New()
            DoubleBuffered = True
            ResizeRedraw = True
        End Sub

        ''' <summary>
        ''' Column settings are only kept here, and the painting below reads no VisiblePosition and
        ''' draws task names alone. The library's Gantt view instead shows a grid of task columns
        ''' ordered by that setting.
        ''' </summary>
        Public ReadOnly Property GridSettings As New GridSettings
        Public Property VerticalSplitterMinimumResizeWidth As Integer

        Public Property CalendarInfo As UltraCalendarInfo
            Get
                Return _calendarInfo
            End Get
            Set(value As UltraCalendarInfo)
                _calendarInfo = value
                Invalidate()
            End Set
        End Property

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If _calendarInfo Is Nothing Then Return
            Dim rows As New List(Of KeyValuePair(Of Task, Integer))
            AddRows(_calendarInfo.Tasks, 0, rows)
            If rows.Count = 0 Then Return

            ' The scale runs from the earliest start to the latest end, inside MinDate..MaxDate.
            Dim first As Date = Date.MaxValue, last As Date = Date.MinValue
            For Each row In rows
                If row.Key.StartDateTime < first Then first = row.Key.StartDateTime
                If row.Key.EndDateTime > last Then last = row.Key.EndDateTime
            Next
            If first < _calendarInfo.MinDate Then first = _calendarInfo.MinDate
            If last > _calendarInfo.MaxDate Then last = _calendarInfo.MaxDate

            Dim rowHeight As Integer = Font.Height + 8
            Dim chartLeft As Integer = Width \ 3
            Dim toX = Function(time As Date) chartLeft + CInt((Width - chartLeft - 4) * (time - first).Ticks / Math.Max(1L, (last - first).Ticks))
            e.Graphics.DrawLine(Pens.Gray, chartLeft, 0, chartLeft, Height)
            For i As Integer = 0 To rows.Count - 1
                Dim task As Task = rows(i).Key
                Dim top As Integer = i * rowHeight
                e.Graphics.DrawString(task.Name, Font, Brushes.Black, 4 + 16 * rows(i).Value, top + 4)
                Dim barStart As Date = If(task.StartDateTime < first, first, task.StartDateTime)
                Dim barEnd As Date = If(task.EndDateTime > last, last, task.EndDateTime)
                If barEnd <= barStart Then Continue For
                Dim done As Date = task.StartDateTime.AddTicks(task.Duration.Ticks * task.PercentComplete \ 100)
                If done > barEnd Then done = barEnd
                e.Graphics.FillRectangle(Brushes.LightSteelBlue, toX(barStart), top + 4, toX(barEnd) - toX(barStart), rowHeight - 8)
                If done > barStart Then e.Graphics.FillRectangle(Brushes.SteelBlue, toX(barStart), top + 4, toX(done) - toX(barStart), rowHeight - 8)
            Next
        End Sub

        Private Shared Sub AddRows(tasks As List(Of Task), depth As Integer, rows As List(Of KeyValuePair(Of Task, Integer)))
            For Each task As Task In tasks
                rows.Add(New KeyValuePair(Of Task, Integer)(task, depth))
                AddRows(task.Tasks, depth + 1, rows)
            Next
        End Sub

    End Class

    Public Class GridSettings
        Public ReadOnly Property ColumnSettings As New ColumnSettingsCollection
    End Class

    Public Class ColumnSettingsCollection
        Private ReadOnly _settings As New Dictionary(Of String, ColumnSettings)

        ' Gives the same settings object each time for the same key.
        Public Function GetValue(key As String) As ColumnSettings
            If Not _settings.ContainsKey(key) Then _settings(key) = New ColumnSettings
            Return _settings(key)
        End Function
    End Class

    Public Class ColumnSettings
        Public Property VisiblePosition As Integer
    End Class

End Namespace
