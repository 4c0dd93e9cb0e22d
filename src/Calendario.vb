''' <summary>
''' Shows a month calendar that is set to, and marks, today's date.
''' </summary>
Public Class Calendario

    Private Sub Calendario_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        MonthCalendar1.TodayDate = Date.Today
        MonthCalendar1.SetDate(Date.Today)
    End Sub
End Class
