''' <summary>
''' Holds the shared connection, the connection-string template and the run settings. Main takes the
''' form number and database path from its first two arguments, then builds the report.
''' </summary>
Module Запуск
    Public cn As New OleDbConnection
    Public strConnBD As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source={0};"
    Public strBD As String
    Public номерГЛР As String

    Sub Main(args As String())
        номерГЛР = args(0)
        strBD = args(1)
        L_Форма_ГЛР()
    End Sub

    ' Завершает скрытые процессы EXCEL, а при blnVisible = True и видимые.
    Sub KillEXCEL_V(blnVisible As Boolean)
        For Each p In Process.GetProcessesByName("EXCEL")
            If blnVisible Or p.MainWindowHandle = IntPtr.Zero Then p.Kill()
        Next
    End Sub
End Module
