' Handles a button click by rerolling one trait for the player whose number is typed in
' Окно1.Текст1, with the trait chosen by the text of Окно1.Список1. Profession, health and phobia
' store a random index in that player's slot of Окно1.Таблица1 and look up the matching text
' there. A character trait is looked up without being stored. Each branch appends a line to the
' player's file under \Бункер\, and the handler then clears the number field and closes the event
' object it opened at the start.
Option Explicit On

Partial Module CodeAlg

    Public Sub Окно10Кнопка20_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Clicks that arrive while RunProj.isINITIALIZATED is set are ignored and open no event
        ' object.
        If RunProj.isINITIALIZATED Then Exit Sub
        ' The event object opened here is closed by sobyt.Zavershit at the end of the handler, so
        ' any new early exit after this line would leave it open.
        Dim sobyt As New PropertysSobyt(Окно10Кнопка20.MyObj, e, Nothing, "Клик")
        ' The comparison uses UCase on both sides, so a list text of "профессию" in any letter
        ' case still selects this branch.
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("Окно1.Список1").Props.Text) = UCase("Профессию")) Then
            ' Cell (16, 21) holds the candidate profession index while it is being checked.
            RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("16", "21") = Props.RandomNumber(93) - 1
            ' Draws again while the candidate equals any of the values in cells 0 through 15 of
            ' column 21, so the new profession differs from every profession already held there.
            Do While returnBoolean(UCase(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("16", "21")) = UCase(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("0", "21")) _
            Or UCase(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("16", "21")) = UCase(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("1", "21")) _
            Or UCase(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("16", "21")) = UCase(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("2", "21")) _
            Or UCase(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("16", "21")) = UCase(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("3", "21")) _
            Or UCase(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("16", "21")) = UCase(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("4", "21")) _
            Or UCase(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("16", "21")) = UCase(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("5", "21")) _
            Or UCase(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("16", "21")) = UCase(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("6", "21")) _
            Or UCase(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("16", "21")) = UCase(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("7", "21")) _
            Or UCase(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("16", "21")) = UCase(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("8", "21")) _
            Or UCase(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("16", "21")) = UCase(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("9", "21")) _
            Or UCase(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("16", "21")) = UCase(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("10", "21")) _
            Or UCase(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("16", "21")) = UCase(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("11", "21")) _
            Or UCase(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("16", "21")) = UCase(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("12", "21")) _
            Or UCase(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("16", "21")) = UCase(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("13", "21")) _
            Or UCase(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("16", "21")) = UCase(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("14", "21")) _
            Or UCase(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("16", "21")) = UCase(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("15", "21")))
                ' DoEvents keeps the window responsive if many redraws are needed.
                Application.DoEvents()
                RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("16", "21") = Props.RandomNumber(93) - 1
            Loop
            ' The file name is the text of Текст1, so entering 3 writes to \Бункер\3.txt. The
            ' profession text sits at column 0 of the drawn index. The experience figure is
            ' RandomNumber of the player's column 22 value minus 17, then minus one; a stored 30
            ' gives RandomNumber(13) - 1.
            RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Appendtext("\Бункер\" & RunProj.GetObjFromUniqName("Окно1.Текст1").Props.Text & ".txt", "Новая профессия: " & RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("16", "21"), "0") & " (Стаж: " & Props.RandomNumber(ToDouble(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(ToDouble(RunProj.GetObjFromUniqName("Окно1.Текст1").Props.Text) - 1, "22")) - 17) - 1 & ")." & vbNewLine & "", "по умолчанию")
            ' This runs after the text is written, so the player's own old profession in column 21
            ' stays in the set the loop avoids. For Текст1 = 3, the index goes into slot 2.
            RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(ToDouble(RunProj.GetObjFromUniqName("Окно1.Текст1").Props.Text) - 1, "21") = RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("16", "21")
        End If
        ' The health index is stored in column 23 of the player's slot, and its text is read from
        ' column 5 of that index.
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("Окно1.Список1").Props.Text) = UCase("Здоровье")) Then
            RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(ToDouble(RunProj.GetObjFromUniqName("Окно1.Текст1").Props.Text) - 1, "23") = Props.RandomNumber(66) - 1
            RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Appendtext("\Бункер\" & RunProj.GetObjFromUniqName("Окно1.Текст1").Props.Text & ".txt", "Новое здоровье: " & RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(ToDouble(RunProj.GetObjFromUniqName("Окно1.Текст1").Props.Text) - 1, "23"), "5") & "." & vbNewLine & "", "по умолчанию")
        End If
        ' The trait is drawn and written out at once, so no value is kept in the table for it.
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("Окно1.Список1").Props.Text) = UCase("Черту характера")) Then
            RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Appendtext("\Бункер\" & RunProj.GetObjFromUniqName("Окно1.Текст1").Props.Text & ".txt", "Новая черта характера: " & RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(Props.RandomNumber(29) - 1, "6") & "." & vbNewLine & "", "по умолчанию")
        End If
        ' The phobia index goes into column 24 of the player's slot, and its text is read from
        ' column 7.
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("Окно1.Список1").Props.Text) = UCase("Фобию")) Then
            RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(ToDouble(RunProj.GetObjFromUniqName("Окно1.Текст1").Props.Text) - 1, "24") = Props.RandomNumber(51) - 1
            RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Appendtext("\Бункер\" & RunProj.GetObjFromUniqName("Окно1.Текст1").Props.Text & ".txt", "Новая фобия: " & RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(ToDouble(RunProj.GetObjFromUniqName("Окно1.Текст1").Props.Text) - 1, "24"), "7") & "." & vbNewLine & "", "по умолчанию")
        End If
        ' Clearing the number means the next click needs a player number typed in again.
        RunProj.GetObjFromUniqName("Окно1.Текст1").Props.Text = ""
        sobyt.Zavershit()
    End Sub


End Module
