' Handles a button click that exchanges one column value between two table rows, chosen by the
' numbers typed into Окно1.Текст2 and Окно1.Текст3, with Окно1.Список2 selecting which of three
' column pairs is used. Before each exchange, it appends a line to each side's text file under
' \Бункер\, naming the value that side is about to receive, looked up through the index column
' into a companion column. Afterwards both number fields are cleared. The file writes must come
' before the swap because they read the other side's pre-swap index.
Partial Module CodeAlg


    Public Sub Окно10Кнопка30_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' A click raised while isINITIALIZATED is true is ignored, and the fields are left as they
        ' are.
        If RunProj.isINITIALIZATED Then Return
        ' The event object wraps this click for the rest of the handler and is finished by
        ' Zavershit at the end; the early return above skips creating it.
        Dim sobyt As New PropertysSobyt(Окно10Кнопка30.MyObj, e, Nothing, "Клик")
        ' The list text is compared upper-cased, so matching ignores case. The three checks are
        ' separate Ifs, but one text can equal only one literal, so at most one branch runs, and
        ' none runs if nothing matches.
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("Окно1.Список2").Props.Text) = UCase("Здоровьем")) Then

            ' Rows are one less than the typed numbers. Example: Текст2 = "3" and Текст3 = "5"
            ' give rows 2 and 4. File 3.txt gets the column "5" cell at the row number stored in
            ' row 4, column "23", which is the value side 3 will hold after the swap.
            RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Appendtext("\Бункер\" & RunProj.GetObjFromUniqName("Окно1.Текст2").Props.Text & ".txt", "Новое здоровье: " & RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(ToDouble(RunProj.GetObjFromUniqName("Окно1.Текст3").Props.Text) - 1, "23"), "5") & "." & vbNewLine & "", "по умолчанию")
            RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Appendtext("\Бункер\" & RunProj.GetObjFromUniqName("Окно1.Текст3").Props.Text & ".txt", "Новое здоровье: " & RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(ToDouble(RunProj.GetObjFromUniqName("Окно1.Текст2").Props.Text) - 1, "23"), "5") & "." & vbNewLine & "", "по умолчанию")
            ' Row "16" serves as the scratch cell for a three-step swap of column "23" between the
            ' two rows, and its previous content in that column is overwritten.
            RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("16", "23") = RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(ToDouble(RunProj.GetObjFromUniqName("Окно1.Текст2").Props.Text) - 1, "23")
            RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(ToDouble(RunProj.GetObjFromUniqName("Окно1.Текст2").Props.Text) - 1, "23") = RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(ToDouble(RunProj.GetObjFromUniqName("Окно1.Текст3").Props.Text) - 1, "23")
            ' After this step, row 2 holds what row 4 had and vice versa; if both typed numbers
            ' are equal, the value is unchanged.
            RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(ToDouble(RunProj.GetObjFromUniqName("Окно1.Текст3").Props.Text) - 1, "23") = RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("16", "23")


        End If

        ' Follows the same pattern as above, with index column "24" and lookup column "7".
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("Окно1.Список2").Props.Text) = UCase("Фобией")) Then

            RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Appendtext("\Бункер\" & RunProj.GetObjFromUniqName("Окно1.Текст2").Props.Text & ".txt", "Новая фобия: " & RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(ToDouble(RunProj.GetObjFromUniqName("Окно1.Текст3").Props.Text) - 1, "24"), "7") & "." & vbNewLine & "", "по умолчанию")
            RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Appendtext("\Бункер\" & RunProj.GetObjFromUniqName("Окно1.Текст3").Props.Text & ".txt", "Новая фобия: " & RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(ToDouble(RunProj.GetObjFromUniqName("Окно1.Текст2").Props.Text) - 1, "24"), "7") & "." & vbNewLine & "", "по умолчанию")
            RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("16", "24") = RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(ToDouble(RunProj.GetObjFromUniqName("Окно1.Текст2").Props.Text) - 1, "24")
            RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(ToDouble(RunProj.GetObjFromUniqName("Окно1.Текст2").Props.Text) - 1, "24") = RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(ToDouble(RunProj.GetObjFromUniqName("Окно1.Текст3").Props.Text) - 1, "24")
            RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(ToDouble(RunProj.GetObjFromUniqName("Окно1.Текст3").Props.Text) - 1, "24") = RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("16", "24")

        End If

        ' Follows the same pattern, with index column "25" and lookup column "10".
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("Окно1.Список2").Props.Text) = UCase("Багажом")) Then

            RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Appendtext("\Бункер\" & RunProj.GetObjFromUniqName("Окно1.Текст2").Props.Text & ".txt", "Новый багаж: " & RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(ToDouble(RunProj.GetObjFromUniqName("Окно1.Текст3").Props.Text) - 1, "25"), "10") & "." & vbNewLine & "", "по умолчанию")
            RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Appendtext("\Бункер\" & RunProj.GetObjFromUniqName("Окно1.Текст3").Props.Text & ".txt", "Новый багаж: " & RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(ToDouble(RunProj.GetObjFromUniqName("Окно1.Текст2").Props.Text) - 1, "25"), "10") & "." & vbNewLine & "", "по умолчанию")
            RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("16", "25") = RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(ToDouble(RunProj.GetObjFromUniqName("Окно1.Текст2").Props.Text) - 1, "25")
            RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(ToDouble(RunProj.GetObjFromUniqName("Окно1.Текст2").Props.Text) - 1, "25") = RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(ToDouble(RunProj.GetObjFromUniqName("Окно1.Текст3").Props.Text) - 1, "25")
            RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(ToDouble(RunProj.GetObjFromUniqName("Окно1.Текст3").Props.Text) - 1, "25") = RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("16", "25")

        End If

        ' Both fields are cleared on every non-ignored click, whether or not a branch ran, so the
        ' next exchange needs both numbers entered again.
        RunProj.GetObjFromUniqName("Окно1.Текст2").Props.Text = ""
        RunProj.GetObjFromUniqName("Окно1.Текст3").Props.Text = ""

        ' Finishes the event object from the start of the handler once all table and file changes
        ' are done.
        sobyt.Zavershit()
    End Sub
End Module
