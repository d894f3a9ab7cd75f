' Builds one of three reports from the subject and forestry codes stored in the Вход table. It
' reads the first row of Вход over the shared connection cn and closes it, then stops with a
' message if either code is empty. Otherwise it calls KillEXCEL_V(False) and picks report
' procedures by номерГЛР.
Imports System.Data.OleDb
Partial Module L_Отчёты
    Sub L_Форма_ГЛР()

        Dim strSQL As String = "" 'SQL-запрос
        Dim adoCom As OleDbCommand 'объект SQL-запрос
        Dim oleRow As OleDbDataReader 'строка результатов запроса
        Dim strKodSUB As String = ""
        Dim strKodLES As String = ""

        '*********************************************************************
        strSQL = "SELECT Вход.КодСубъектаРФ, Вход.КодЛесничества FROM Вход;"
        ' The shared cn is given a new connection string and opened on every call, and the Finally
        ' block below closes it again.
        cn.ConnectionString = String.Format(strConnBD, strBD)
        cn.Open()
        '*********************************************************************

        '*********************************************************************
        adoCom = New OleDbCommand(strSQL, cn) 'задаём строку запроса
        Try
            ' выполнение запроса
            oleRow = adoCom.ExecuteReader
            ' Only the first row is read. If Вход is empty, both codes stay "" and the check below
            ' stops the run.
            While oleRow.Read()

                '******************
                strKodSUB = oleRow(0) & ""
                strKodLES = oleRow(1) & ""
                '******************

                Exit While
            End While

        Finally
            '********************
            oleRow?.Close()
            cn.Close()
            '********************
        End Try

        If strKodSUB = "" Or strKodLES = "" Then
            MsgBox("Не указан субъект или лесничество для формирования отчёта!!!")
            Exit Sub
        End If

        KillEXCEL_V(False)

        '*********************************************************************
        '*********************************************************************
        Select Case номерГЛР

            Case "12" '2-ТП (лесхоз)

                ' "*" means every forestry: subject-level, subject-plus-forestry and forestry
                ' reports all run, and the last one receives "*" itself as its code.
                If strKodLES = "*" Then
                    Call L_Форма_12_суб(strKodSUB) 'по субъекту
                    Call L_Форма_12_суб_лесн(strKodSUB) 'по субъекту+лесничеству
                    Call L_Форма_12_лесн(strKodSUB, strKodLES)

                Else

                    Call L_Форма_12_лесн(strKodSUB, strKodLES)

                End If

            Case "13" '2-ТП (лесхоз) справочная

                If strKodLES = "*" Then
                    Call L_Форма_13_суб(strKodSUB) 'по субъекту
                    Call L_Форма_13_суб_лесн(strKodSUB) 'по субъекту+лесничеству
                    Call L_Форма_13_лесн(strKodSUB, strKodLES)
                Else

                    Call L_Форма_13_лесн(strKodSUB, strKodLES)

                End If

            ' Any other value of номерГЛР matches no case, so no report is built after the
            ' KillEXCEL_V call.
            Case "1" '1-ОИП (нестандартный объём работ)

                If strKodLES = "*" Then
                    Call L_Форма_1_суб(strKodSUB)
                    Call L_Форма_1_суб_лесн(strKodSUB)
                    Call L_Форма_1_лесн(strKodSUB, strKodLES)
                Else
                    Call L_Форма_1_лесн(strKodSUB, strKodLES)
                End If

        End Select
        '*********************************************************************
        '*********************************************************************

    End Sub

End Module
