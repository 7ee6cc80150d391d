Partial Module CodeAlg
''' <summary>
''' Start in Zapusk sets each of these once. Each handler below passes its own control's MyObj into
''' the event context it opens.
''' </summary>
Public Property Окно10Кнопка20 As runB
Public Property Окно10Кнопка30 As runB
Public Property Окно10Кнопка40 As runB
Public Property Окно10Кнопка50 As runB
Public Property Окно10Кнопка60 As runB
Public Property Окно10Бегунок10 As runTb
Public Property Окно10Галочка20 As runCB
Public Property Окно10Галочка30 As runCB
Public Sub Окно10Кнопка50_Click(sender As Object, e As EventArgs)
' While RunProj.isINITIALIZATED is True, every handler returns before doing anything.
If RunProj.isINITIALIZATED = True Then Exit Sub
' Opening the context makes it PropertysSobyt.Current. Zavershit at the end of the handler
' restores the context that was current before.
Dim sobi As New PropertysSobyt(Окно10Кнопка50.MyObj, e, Nothing, "Клик")
' Текст4 holds a 1-based player number, and the row index is that number minus 1. For example,
' player 3 updates row 2 of column "22".
RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(ToDouble(RunProj.GetObjFromUniqName("Окно1.Текст4").Props.Text) - 1, "22") = ToDouble(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(ToDouble(RunProj.GetObjFromUniqName("Окно1.Текст4").Props.Text) - 1, "22")) + 30 ' обновляем данные в таблице  
' The file line is built after the table update, so it shows the new age. Each experience figure
' is drawn separately as RandomNumber(age - 17) - 1, so it runs from 0 to the age minus 18. With a
' new age of 40, RandomNumber(23) gives 1 to 23 and the figure is 0 to 22. Appendtext puts the
' text under the program folder, in the player's own file.
RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Appendtext("\Бункер\" & RunProj.GetObjFromUniqName("Окно1.Текст4").Props.Text & ".txt", "Новый возраст: " & RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(ToDouble(RunProj.GetObjFromUniqName("Окно1.Текст4").Props.Text) - 1, "22") & "." & vbCrLf & "" & "Новый стаж профессии: " & Props.RandomNumber(ToDouble(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(ToDouble(RunProj.GetObjFromUniqName("Окно1.Текст4").Props.Text) - 1, "22")) - 17) - 1 & "." & vbCrLf & "" & "Новый стаж хобби: " & Props.RandomNumber(ToDouble(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(ToDouble(RunProj.GetObjFromUniqName("Окно1.Текст4").Props.Text) - 1, "22")) - 17) - 1 & "." & vbCrLf & "", "по умолчанию")
' The box is cleared only after the table and the file have both used the player number, so the
' next press needs the number entered again.
RunProj.GetObjFromUniqName("Окно1.Текст4").Props.Text = ""
sobi.Zavershit()
End Sub
''' <summary>
''' This mirrors the +30 handler, with the same row lookup, file lines and clearing, but the age
''' drops by 30. For a new age of 25, the experience figures run from 0 to 7.
''' </summary>
Public Sub Окно10Кнопка60_Click(sender As Object, e As EventArgs)
If RunProj.isINITIALIZATED = True Then Exit Sub
Dim sobi As New PropertysSobyt(Окно10Кнопка60.MyObj, e, Nothing, "Клик")
RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(ToDouble(RunProj.GetObjFromUniqName("Окно1.Текст4").Props.Text) - 1, "22") = ToDouble(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(ToDouble(RunProj.GetObjFromUniqName("Окно1.Текст4").Props.Text) - 1, "22")) - 30 ' обновляем данные в таблице  
RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Appendtext("\Бункер\" & RunProj.GetObjFromUniqName("Окно1.Текст4").Props.Text & ".txt", "Новый возраст: " & RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(ToDouble(RunProj.GetObjFromUniqName("Окно1.Текст4").Props.Text) - 1, "22") & "." & vbCrLf & "" & "Новый стаж профессии: " & Props.RandomNumber(ToDouble(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(ToDouble(RunProj.GetObjFromUniqName("Окно1.Текст4").Props.Text) - 1, "22")) - 17) - 1 & "." & vbCrLf & "" & "Новый стаж хобби: " & Props.RandomNumber(ToDouble(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(ToDouble(RunProj.GetObjFromUniqName("Окно1.Текст4").Props.Text) - 1, "22")) - 17) - 1 & "." & vbCrLf & "", "по умолчанию")
RunProj.GetObjFromUniqName("Окно1.Текст4").Props.Text = ""
sobi.Zavershit()
End Sub
Public Sub Окно10Бегунок10_Valuechanged(sender As Object, e As EventArgs)
If RunProj.isINITIALIZATED = True Then Exit Sub
Dim sobi As New PropertysSobyt(Окно10Бегунок10.MyObj, e, Nothing, "Значение изменилось")
RunProj.GetObjFromUniqName("Окно1.Надпись1").Props.Text = RunProj.GetObjFromUniqName("Окно1.Бегунок1").Props.Value
sobi.Zavershit()
End Sub
Public Sub Окно10Галочка20_Checkedchanged(sender As Object, e As EventArgs)
If RunProj.isINITIALIZATED = True Then Exit Sub
Dim sobi As New PropertysSobyt(Окно10Галочка20.MyObj, e, Nothing, "Изменение отметки")
' Checked is compared to "Да"/"Нет" ignoring case. Any other value leaves Enabled unchanged.
If returnBoolean(UCase(RunProj.GetObjFromUniqName("Окно1.Галочка2").Props.Checked) = UCase("Да")) Then RunProj.GetObjFromUniqName("Окно1.Бегунок1").Props.Enabled = "Да"
' Props.Checked returns only "Да" or "Нет", so exactly one of the two lines runs. Бегунок1 is
' enabled exactly when Галочка2 is checked.
If returnBoolean(UCase(RunProj.GetObjFromUniqName("Окно1.Галочка2").Props.Checked) = UCase("Нет")) Then RunProj.GetObjFromUniqName("Окно1.Бегунок1").Props.Enabled = "Нет"
sobi.Zavershit()
End Sub
Public Sub Окно10Галочка30_Checkedchanged(sender As Object, e As EventArgs)
If RunProj.isINITIALIZATED = True Then Exit Sub
Dim sobi As New PropertysSobyt(Окно10Галочка30.MyObj, e, Nothing, "Изменение отметки")
' "Окно1.Окно1" is the main window itself, so ticking Галочка3 keeps that window above others and
' unticking releases it.
If returnBoolean(UCase(RunProj.GetObjFromUniqName("Окно1.Галочка3").Props.Checked) = UCase("Да")) Then RunProj.GetObjFromUniqName("Окно1.Окно1").Props.TopMost = "Да"
If returnBoolean(UCase(RunProj.GetObjFromUniqName("Окно1.Галочка3").Props.Checked) = UCase("Нет")) Then RunProj.GetObjFromUniqName("Окно1.Окно1").Props.TopMost = "Нет"
sobi.Zavershit()
End Sub
End Module
