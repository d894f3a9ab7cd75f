Imports System.Data.OleDb
Partial Module L_Отчёты
    ''' <summary>
    ''' Reads the reporting region and forestry district from table Вход and builds the report
    ''' chosen by номерГЛР. If номерГЛР is not "12", "13" or "1", nothing is built, even after the
    ''' checks pass.
    ''' </summary>
    Sub L_Форма_ГЛР()

        Dim strSQL As String = "" 'SQL-запрос
        Dim adoCom As New OleDbCommand 'объект SQL-запрос
        Dim oleRow As OleDbDataReader 'строка результатов запроса
        Dim intKodSUB As String = ""
        Dim intKodLES As String = ""

        '*********************************************************************
        strSQL = "SELECT Вход.КодСубъектаРФ, Вход.КодЛесничества FROM Вход;"
        cn.ConnectionString = String.Format(strConnBD, strBD)
        cn.Open()
        '*********************************************************************

        '*********************************************************************
        adoCom = New OleDbCommand(strSQL, cn) 'задаём строку запроса
        Try
            ' выполнение запроса
            oleRow = adoCom.ExecuteReader
            ' Only the first row is used. An empty table leaves both codes as "", so the warning below
            ' is shown.
            While oleRow.Read()

                '******************
                intKodSUB = oleRow(0) & ""
                intKodLES = oleRow(1) & ""
                '******************

                Exit While
            End While

        Finally
            '********************
            oleRow?.Close()
            cn.Close()
            '********************
        End Try

        If intKodSUB = "" Or intKodLES = "" Then
            MsgBox("Не указан субъект или лесничество для формирования отчёта!!!")
            Exit Sub
        End If

        ' Runs only after both codes are found, so a missing code leaves spreadsheet instances
        ' untouched.
        KillEXCEL_V(False)

        '*********************************************************************
        '*********************************************************************
        Select Case номерГЛР

            Case "12" '2-ТП (лесхоз)

                ' "*" means the whole region. It builds the region report, then the
                ' region-by-district report, then the district form with "*" passed through.
                If intKodLES = "*" Then
                    Call L_Форма_12_суб(intKodSUB) 'по субъекту
                    Call L_Форма_12_суб_лесн(intKodSUB) 'по субъекту+лесничеству
                    Call L_Форма_12_лесн(intKodSUB, intKodLES)

                Else

                    Call L_Форма_12_лесн(intKodSUB, intKodLES)

                End If

            Case "13" '2-ТП (лесхоз) справочная

                If intKodLES = "*" Then
                    Call L_Форма_13_суб(intKodSUB) 'по субъекту
                    Call L_Форма_13_суб_лесн(intKodSUB) 'по субъекту+лесничеству
                    Call L_Форма_13_лесн(intKodSUB, intKodLES)
                Else

                    Call L_Форма_13_лесн(intKodSUB, intKodLES)

                End If

            Case "1" '1-ОИП (нестандартный объём работ)

                If intKodLES = "*" Then
                    Call L_Форма_1_суб(intKodSUB)
                    Call L_Форма_1_суб_лесн(intKodSUB)
                    Call L_Форма_1_лесн(intKodSUB, intKodLES)
                Else
                    Call L_Форма_1_лесн(intKodSUB, intKodLES)
                End If

        End Select
        '*********************************************************************
        '*********************************************************************

    End Sub

End Module
