<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.UltraCalendarInfo1 = New Infragistics.Win.UltraWinSchedule.UltraCalendarInfo(Me.components)
        Me.UltraGanttView1 = New Infragistics.Win.UltraWinGanttView.UltraGanttView()
        CType(Me.UltraGanttView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UltraCalendarInfo1
        '
        Me.UltraCalendarInfo1.DataBindingsForAppointments.BindingContextControl = Me
        Me.UltraCalendarInfo1.DataBindingsForOwners.BindingContextControl = Me
        '
        'UltraGanttView1
        '
        Me.UltraGanttView1.CalendarInfo = Me.UltraCalendarInfo1
        Me.UltraGanttView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraGanttView1.GridSettings.ColumnSettings.GetValue("Constraint").VisiblePosition = 6
        Me.UltraGanttView1.GridSettings.ColumnSettings.GetValue("ConstraintDateTime").VisiblePosition = 7
        Me.UltraGanttView1.GridSettings.ColumnSettings.GetValue("Dependencies").VisiblePosition = 4
        Me.UltraGanttView1.GridSettings.ColumnSettings.GetValue("Deadline").VisiblePosition = 8
        Me.UltraGanttView1.GridSettings.ColumnSettings.GetValue("Duration").VisiblePosition = 1
        Me.UltraGanttView1.GridSettings.ColumnSettings.GetValue("EndDateTime").VisiblePosition = 3
        Me.UltraGanttView1.GridSettings.ColumnSettings.GetValue("Milestone").VisiblePosition = 9
        Me.UltraGanttView1.GridSettings.ColumnSettings.GetValue("Name").VisiblePosition = 0
        Me.UltraGanttView1.GridSettings.ColumnSettings.GetValue("Notes").VisiblePosition = 10
        Me.UltraGanttView1.GridSettings.ColumnSettings.GetValue("PercentComplete").VisiblePosition = 11
        Me.UltraGanttView1.GridSettings.ColumnSettings.GetValue("Resources").VisiblePosition = 5
        Me.UltraGanttView1.GridSettings.ColumnSettings.GetValue("StartDateTime").VisiblePosition = 2
        Me.UltraGanttView1.GridSettings.ColumnSettings.GetValue("RowNumber").VisiblePosition = 12
        Me.UltraGanttView1.Location = New System.Drawing.Point(0, 0)
        Me.UltraGanttView1.Name = "UltraGanttView1"
        Me.UltraGanttView1.Size = New System.Drawing.Size(689, 409)
        Me.UltraGanttView1.TabIndex = 0
        Me.UltraGanttView1.Text = "UltraGanttView1"
        Me.UltraGanttView1.VerticalSplitterMinimumResizeWidth = 10
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(689, 409)
        Me.Controls.Add(Me.UltraGanttView1)
        Me.Name = "Form1"
        Me.Text = "Form1"
        CType(Me.UltraGanttView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraCalendarInfo1 As Infragistics.Win.UltraWinSchedule.UltraCalendarInfo
    Friend WithEvents UltraGanttView1 As Infragistics.Win.UltraWinGanttView.UltraGanttView

End Class
