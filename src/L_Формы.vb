Partial Module L_Отчёты
    ''' <summary>
    ''' Each wrapper fixes the form number and report kind. The region-wide kinds pass "*" as
    ''' district, and the filter in L_Форма treats "*" as every district.
    ''' </summary>
    Sub L_Форма_12_суб(strKodSUB As String)
        L_Форма("12", "суб", strKodSUB, "*")
    End Sub

    Sub L_Форма_12_суб_лесн(strKodSUB As String)
        L_Форма("12", "суб_лесн", strKodSUB, "*")
    End Sub

    Sub L_Форма_12_лесн(strKodSUB As String, strKodLES As String)
        L_Форма("12", "лесн", strKodSUB, strKodLES)
    End Sub

    Sub L_Форма_13_суб(strKodSUB As String)
        L_Форма("13", "суб", strKodSUB, "*")
    End Sub

    Sub L_Форма_13_суб_лесн(strKodSUB As String)
        L_Форма("13", "суб_лесн", strKodSUB, "*")
    End Sub

    Sub L_Форма_13_лесн(strKodSUB As String, strKodLES As String)
        L_Форма("13", "лесн", strKodSUB, strKodLES)
    End Sub

    Sub L_Форма_1_суб(strKodSUB As String)
        L_Форма("1", "суб", strKodSUB, "*")
    End Sub

    Sub L_Форма_1_суб_лесн(strKodSUB As String)
        L_Форма("1", "суб_лесн", strKodSUB, "*")
    End Sub

    Sub L_Форма_1_лесн(strKodSUB As String, strKodLES As String)
        L_Форма("1", "лесн", strKodSUB, strKodLES)
    End Sub

    ' Sums Значение by Строка (and КодЛесничества for "суб_лесн") into Форма_<form>_<kind>.csv.
    Sub L_Форма(strForm As String, strKind As String, strKodSUB As String, strKodLES As String)
        ' For "суб_лесн", rows are grouped and ordered by district and then line, so the output
        ' gains a leading district column with one sum per district and line.
        Dim strGroup As String = If(strKind = "суб_лесн", "КодЛесничества, Строка", "Строка")
        Dim adoCom As New OleDbCommand("SELECT " & strGroup & ", SUM(Значение) FROM Данные" &
            " WHERE Форма = @Форма AND КодСубъектаРФ = @Суб AND (КодЛесничества = @Лесн OR @Лесн = '*')" &
            " GROUP BY " & strGroup & " ORDER BY " & strGroup & ";", cn)
        adoCom.Parameters.AddWithValue("@Форма", strForm)
        adoCom.Parameters.AddWithValue("@Суб", strKodSUB)
        adoCom.Parameters.AddWithValue("@Лесн", strKodLES)
        ' The header repeats the codes as passed, so the region-wide kinds show "*".
        Dim strCSV As String = "Форма " & strForm & ";" & strKodSUB & ";" & strKodLES & vbCrLf

        cn.Open()
        Try
            Dim oleRow As OleDbDataReader = adoCom.ExecuteReader
            While oleRow.Read()
                strCSV &= oleRow(0) & ";" & oleRow(1) & If(strKind = "суб_лесн", ";" & oleRow(2), "") & vbCrLf
            End While
            oleRow.Close()
        Finally
            cn.Close()
        End Try

        ' The path is relative, so the file goes to the working directory and a rerun overwrites
        ' it.
        IO.File.WriteAllText("Форма_" & strForm & "_" & strKind & ".csv", strCSV)
    End Sub
End Module
