''' <summary>
''' Each case builds an SQLite database from the schema script plus fixed rows. It then runs
''' L_Форма_ГЛР for one form number and compares the written CSV with the expected text, where "|"
''' stands for a line break.
''' </summary>
Public Class L_ОтчётыTests
    <Theory>
    <InlineData("12", "02", "лесн", "Форма 12;29;02|1;2|2;3|")>
    <InlineData("13", "*", "суб", "Форма 13;29;*|1;3|")>
    <InlineData("1", "*", "суб_лесн", "Форма 1;29;*|01;1;1|02;1;2|02;2;3|")>
    Sub L_Форма_ГЛР_WritesTheFormFile(номер As String, strKodLES As String, kind As String, expected As String)
        Dim strSQL As String = IO.File.ReadAllText("../../../../src/ГЛР.sql") & "INSERT INTO Вход VALUES ('29', @Лесн);" &
            "INSERT INTO Данные VALUES ('12', '29', '01', '1', 1), ('12', '29', '02', '1', 2), ('12', '29', '02', '2', 3)," &
            " ('12', '30', '02', '1', 4), ('13', '29', '01', '1', 1), ('13', '29', '02', '1', 2)," &
            " ('1', '29', '01', '1', 1), ('1', '29', '02', '1', 2), ('1', '29', '02', '2', 3);"
        IO.File.Delete("ГЛР.db")
        strBD = "ГЛР.db"
        ' The database has no tables yet, so this call fails, and Record.Exception keeps that
        ' failure from ending the test. The call still points cn's connection string at ГЛР.db.
        Record.Exception(AddressOf L_Форма_ГЛР)
        Record.Exception(Sub() L_Форма_1_суб(""))
        Dim adoCom As New Mono.Data.Sqlite.SqliteCommand(strSQL, New Mono.Data.Sqlite.SqliteConnection("Data Source=ГЛР.db"))
        ' This one parameter supplies the district code of the single Вход row.
        adoCom.Parameters.AddWithValue("@Лесн", strKodLES)
        adoCom.Connection.Open()
        adoCom.ExecuteNonQuery()
        adoCom.Connection.Close()
        номерГЛР = номер
        L_Форма_ГЛР()
        Assert.Equal(expected.Replace("|", vbCrLf), IO.File.ReadAllText("Форма_" & номер & "_" & kind & ".csv"))
    End Sub
End Class
