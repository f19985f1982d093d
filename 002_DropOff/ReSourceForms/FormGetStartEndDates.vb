Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' Dialog that asks for a start and an end date, with BaseSelectForm's instructions, Use and
''' Cancel. StartDate and EndDate are the two pickers' values.
''' </summary>
Public Class FormGetStartEndDates
    Inherits BaseForms.BaseSelectForm

    ''' <summary>
    ''' One label carries both captions; the blank line between them puts "End date:" level with
    ''' dtEnd, 29 pixels below dtStart (44 to 73), so moving either picker means moving this text
    ''' too.
    ''' </summary>
    Protected lblStart As New Label
    Protected WithEvents dtStart As New DateTimePicker
    Protected WithEvents dtEnd As New DateTimePicker

    Public Sub New()
        Me.SuspendLayout()
        lblStart.Name = "lblStart"
        lblStart.Text = "Start date:" & vbCrLf & vbCrLf & "End date:"
        lblStart.Location = New Point(4, 47)
        lblStart.Size = New Size(110, 52)
        dtStart.Name = "dtStart"
        dtStart.Location = New Point(119, 44)
        dtStart.Size = New Size(265, 22)
        dtStart.TabIndex = 1
        dtEnd.Name = "dtEnd"
        dtEnd.Location = New Point(119, 73)
        dtEnd.Size = New Size(265, 22)
        dtEnd.TabIndex = 2
        Me.Controls.AddRange(New Control() {lblStart, dtStart, dtEnd})
        ' False skips an immediate layout pass; the controls keep the fixed positions set above.
        Me.ResumeLayout(False)
    End Sub

    Public Property StartDate() As Date
        Get
            Return dtStart.Value
        End Get
        Set(ByVal value As Date)
            ' DateTimePicker throws ArgumentOutOfRangeException for a date outside its MinDate to
            ' MaxDate range, and nothing here keeps the start before the end.
            dtStart.Value = value
        End Set
    End Property

    Public Property EndDate() As Date
        Get
            Return dtEnd.Value
        End Get
        Set(ByVal value As Date)
            dtEnd.Value = value
        End Set
    End Property

End Class
