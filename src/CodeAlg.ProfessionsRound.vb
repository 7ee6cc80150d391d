Partial Friend Module CodeAlg
    ''' <summary>
    ''' Click handler that writes to each player's numbered text file under \Бункер. Each line
    ''' carries a profession and an experience figure: the profession comes through a two-step
    ''' lookup, where the value at (i, "21") becomes the first argument of Itemvalue(…, "0"). For
    ''' example, if ("0","21") holds "3", the line for 2.txt shows Itemvalue("3","0"). The figure
    ''' comes from the age at the next index. The player count at ("2","1") decides which of files 7
    ''' to 16 and 1.txt are also written.
    ''' </summary>
    Public Sub Окно10Кнопка40_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' While RunProj.isINITIALIZATED is set the handler returns at once, so a click in that
        ' state appends nothing to any file.
        If RunProj.isINITIALIZATED Then Exit Sub
        ' psob is closed with Zavershit only at the very end. If any Appendtext or table read
        ' throws first, Zavershit is never reached for this click.
        Dim psob As New PropertysSobyt(Окно10Кнопка40.MyObj, e, Nothing, "Клик")
        '--- Добавление строки в текстовый файл
        RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Appendtext("\Бункер\2.txt", "Новая профессия: " & RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("0", "21"), "0") & " (Стаж: " & RandomNumber(ToDouble(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("1", "22")) - 17) - 1 & ")." & vbNewLine & "", "по умолчанию")
        ' Files 2 to 6 are written on every click whatever the count, so at least six players are
        ' assumed. With fewer, these lines still read indexes up to 5.
        RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Appendtext("\Бункер\3.txt", "Новая профессия: " & RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("1", "21"), "0") & " (Стаж: " & RandomNumber(ToDouble(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("2", "22")) - 17) - 1 & ")." & vbNewLine & "", "по умолчанию")
        ' File number is always the age index plus one. 4.txt takes its profession through the
        ' value at index 2 and its age from index 3, so each player gets the profession pointed to
        ' by the previous player's entry.
        RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Appendtext("\Бункер\4.txt", "Новая профессия: " & RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("2", "21"), "0") & " (Стаж: " & RandomNumber(ToDouble(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("3", "22")) - 17) - 1 & ")." & vbNewLine & "", "по умолчанию")
        ' Because & binds more loosely than arithmetic, RandomNumber(...) - 1 is computed as a
        ' number before being joined into the text. An age of "30" passes 13 to RandomNumber, and
        ' whatever it returns is reduced by one before appearing after "Стаж: ".
        RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Appendtext("\Бункер\5.txt", "Новая профессия: " & RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("3", "21"), "0") & " (Стаж: " & RandomNumber(ToDouble(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("4", "22")) - 17) - 1 & ")." & vbNewLine & "", "по умолчанию")
        ' Index 5 is read here as the sixth age. The same index, read at column "21", feeds both
        ' 7.txt and the six-player 1.txt line.
        RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Appendtext("\Бункер\6.txt", "Новая профессия: " & RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("4", "21"), "0") & " (Стаж: " & RandomNumber(ToDouble(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("5", "22")) - 17) - 1 & ")." & vbNewLine & "", "по умолчанию")
        ' The player count is read from ("2","1"). Equality here is a text comparison against "6",
        ' while the blocks below compare numerically with ">". A count stored as "6.0" or "06"
        ' matches neither this test nor "> 6", so 1.txt gets no line.
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("2", "1")) = UCase(6)) Then
            ' With exactly six players, player 1 receives the last player's profession (index 5).
            ' The experience figure uses player 1's own age at index 0.
            RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Appendtext("\Бункер\1.txt", "Новая профессия: " & RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("5", "21"), "0") & " (Стаж: " & RandomNumber(ToDouble(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("0", "22")) - 17) - 1 & ")." & vbNewLine & "", "по умолчанию")
        End If
        ' Each block for file k, from 7 to 16, runs only when the count exceeds k-1. It uses the
        ' profession of index k-2 and the age at index k-1. Blocks are not exclusive: a count of
        ' 10 runs the blocks for files 7 to 10 in order.
        If returnBoolean(ToDouble(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("2", "1")) > 6) Then
            ' This block runs for any count that converts to more than 6, because the test is
            ' numeric. 7.txt gets the profession reached through index 5 and the age at index 6,
            ' continuing the shift by one.
            RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Appendtext("\Бункер\7.txt", "Новая профессия: " & RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("5", "21"), "0") & " (Стаж: " & RandomNumber(ToDouble(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("6", "22")) - 17) - 1 & ")." & vbNewLine & "", "по умолчанию")
            ' The nested equality fires for exactly one block, the one whose k equals the count.
            ' That block appends to 1.txt using index k-1, the last player. So 1.txt gets at most
            ' one line per click, and only when the count is a whole number from 6 to 16. A count
            ' above 16 writes files 2 to 16 but nothing to 1.txt.
            If returnBoolean(UCase(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("2", "1")) = UCase(7)) Then
                ' Same wrap-around as for six players: the last index (6) supplies the profession
                ' and index 0 the age.
                RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Appendtext("\Бункер\1.txt", "Новая профессия: " & RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("6", "21"), "0") & " (Стаж: " & RandomNumber(ToDouble(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("0", "22")) - 17) - 1 & ")." & vbNewLine & "", "по умолчанию")
            End If
        End If
        ' Files 8 to 16 repeat the pattern. Adding a 17th player needs both a "> 16" block for
        ' 17.txt and a "= 17" test, otherwise player 1 gets no line.
        If returnBoolean(ToDouble(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("2", "1")) > 7) Then
            ' 8.txt uses the entry at index 6 for the profession and index 7 for the age. With a
            ' count of 8, the blocks for 7 and 8 run, and the block for 9 is skipped since 8 > 8
            ' is false.
            RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Appendtext("\Бункер\8.txt", "Новая профессия: " & RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("6", "21"), "0") & " (Стаж: " & RandomNumber(ToDouble(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("7", "22")) - 17) - 1 & ")." & vbNewLine & "", "по умолчанию")
            ' UCase(8) turns the integer into the text "8" before comparing, so this is a string
            ' equality. Upper-casing digits changes nothing, so only the exact text "8" in the
            ' count cell matches.
            If returnBoolean(UCase(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("2", "1")) = UCase(8)) Then
                ' For eight players, the last player's entry at index 7 gives player 1 its
                ' profession, and player 1's own age at index 0 feeds RandomNumber.
                RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Appendtext("\Бункер\1.txt", "Новая профессия: " & RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("7", "21"), "0") & " (Стаж: " & RandomNumber(ToDouble(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("0", "22")) - 17) - 1 & ")." & vbNewLine & "", "по умолчанию")
            End If
        End If
        ' The count cell is read again from the table for every test instead of being held in a
        ' variable, so each test sees whatever the cell holds at that moment.
        If returnBoolean(ToDouble(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("2", "1")) > 8) Then
            ' 9.txt uses the entry at index 7 for the profession and the age at index 8. The entry
            ' at index 7 is also the one the eight-player 1.txt line used.
            RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Appendtext("\Бункер\9.txt", "Новая профессия: " & RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("7", "21"), "0") & " (Стаж: " & RandomNumber(ToDouble(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("8", "22")) - 17) - 1 & ")." & vbNewLine & "", "по умолчанию")
            ' Matches only when the count text is exactly "9". A count of 9 writes files 2 to 9
            ' and then this 1.txt line.
            If returnBoolean(UCase(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("2", "1")) = UCase(9)) Then
                ' For nine players, index 8 supplies the profession and index 0 the age, closing
                ' the rotation so that player 1 takes the ninth player's profession.
                RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Appendtext("\Бункер\1.txt", "Новая профессия: " & RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("8", "21"), "0") & " (Стаж: " & RandomNumber(ToDouble(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("0", "22")) - 17) - 1 & ")." & vbNewLine & "", "по умолчанию")
            End If
        End If
        ' With a count of 10, this is the last block whose outer test passes, so its nested test
        ' is the one that writes 1.txt.
        If returnBoolean(ToDouble(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("2", "1")) > 9) Then
            ' 10.txt uses the entry at index 8 for the profession and index 9 for the age.
            RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Appendtext("\Бункер\10.txt", "Новая профессия: " & RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("8", "21"), "0") & " (Стаж: " & RandomNumber(ToDouble(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("9", "22")) - 17) - 1 & ")." & vbNewLine & "", "по умолчанию")
            ' Text comparison against "10". Since the nested test sits after the append to k.txt
            ' and later blocks fail their outer test, 1.txt is always the last file written in a
            ' click that writes it.
            If returnBoolean(UCase(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("2", "1")) = UCase(10)) Then
                ' For ten players, the entry at index 9 gives player 1 its profession.
                RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Appendtext("\Бункер\1.txt", "Новая профессия: " & RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("9", "21"), "0") & " (Стаж: " & RandomNumber(ToDouble(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("0", "22")) - 17) - 1 & ")." & vbNewLine & "", "по умолчанию")
            End If
        End If
        ' Block for 11.txt, reached when the count exceeds 10. A count of 11 has run nine numbered
        ' appends before this point: files 2 to 6 unconditionally, then 7 to 10.
        If returnBoolean(ToDouble(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("2", "1")) > 10) Then
            ' 11.txt uses the entry at index 9 for the profession and index 10 for the age. Index
            ' arguments are passed as text, not numbers.
            RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Appendtext("\Бункер\11.txt", "Новая профессия: " & RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("9", "21"), "0") & " (Стаж: " & RandomNumber(ToDouble(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("10", "22")) - 17) - 1 & ")." & vbNewLine & "", "по умолчанию")
            ' Text comparison against "11". A count written with extra spaces or a leading zero
            ' would fail here even though the numeric test above passed.
            If returnBoolean(UCase(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("2", "1")) = UCase(11)) Then
                ' Each Appendtext call is separate. If one throws, the files before it in this
                ' click keep their new lines and the later ones get none.
                RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Appendtext("\Бункер\1.txt", "Новая профессия: " & RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("10", "21"), "0") & " (Стаж: " & RandomNumber(ToDouble(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("0", "22")) - 17) - 1 & ")." & vbNewLine & "", "по умолчанию")
            End If
        End If
        ' Block for 12.txt, entered only when the count is above 11.
        If returnBoolean(ToDouble(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("2", "1")) > 11) Then
            ' 12.txt uses the entry at index 10 for the profession and index 11 for the age.
            RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Appendtext("\Бункер\12.txt", "Новая профессия: " & RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("10", "21"), "0") & " (Стаж: " & RandomNumber(ToDouble(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("11", "22")) - 17) - 1 & ")." & vbNewLine & "", "по умолчанию")
            ' Text comparison against "12", selecting the twelve-player case for 1.txt.
            If returnBoolean(UCase(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("2", "1")) = UCase(12)) Then
                ' For twelve players, the entry at index 11 gives player 1 its profession, with
                ' player 1's age at index 0.
                RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Appendtext("\Бункер\1.txt", "Новая профессия: " & RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("11", "21"), "0") & " (Стаж: " & RandomNumber(ToDouble(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("0", "22")) - 17) - 1 & ")." & vbNewLine & "", "по умолчанию")
            End If
        End If
        ' Block for 13.txt, entered when the count is above 12.
        If returnBoolean(ToDouble(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("2", "1")) > 12) Then
            ' 13.txt uses the entry at index 11 for the profession and index 12 for the age. Every
            ' call passes the same third argument to Appendtext.
            RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Appendtext("\Бункер\13.txt", "Новая профессия: " & RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("11", "21"), "0") & " (Стаж: " & RandomNumber(ToDouble(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("12", "22")) - 17) - 1 & ")." & vbNewLine & "", "по умолчанию")
            ' Text comparison against "13".
            If returnBoolean(UCase(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("2", "1")) = UCase(13)) Then
                ' For thirteen players, the entry at index 12 gives player 1 its profession.
                RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Appendtext("\Бункер\1.txt", "Новая профессия: " & RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("12", "21"), "0") & " (Стаж: " & RandomNumber(ToDouble(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("0", "22")) - 17) - 1 & ")." & vbNewLine & "", "по умолчанию")
            End If
        End If
        ' Block for 14.txt, entered when the count is above 13.
        If returnBoolean(ToDouble(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("2", "1")) > 13) Then
            ' 14.txt uses the entry at index 12 for the profession and index 13 for the age.
            RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Appendtext("\Бункер\14.txt", "Новая профессия: " & RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("12", "21"), "0") & " (Стаж: " & RandomNumber(ToDouble(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("13", "22")) - 17) - 1 & ")." & vbNewLine & "", "по умолчанию")
            ' Text comparison against "14".
            If returnBoolean(UCase(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("2", "1")) = UCase(14)) Then
                ' For fourteen players, the entry at index 13 gives player 1 its profession, with
                ' the age from index 0.
                RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Appendtext("\Бункер\1.txt", "Новая профессия: " & RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("13", "21"), "0") & " (Стаж: " & RandomNumber(ToDouble(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("0", "22")) - 17) - 1 & ")." & vbNewLine & "", "по умолчанию")
            End If
        End If
        ' Block for 15.txt, entered when the count is above 14.
        If returnBoolean(ToDouble(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("2", "1")) > 14) Then
            ' 15.txt uses the entry at index 13 for the profession and index 14 for the age.
            RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Appendtext("\Бункер\15.txt", "Новая профессия: " & RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("13", "21"), "0") & " (Стаж: " & RandomNumber(ToDouble(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("14", "22")) - 17) - 1 & ")." & vbNewLine & "", "по умолчанию")
            ' Text comparison against "15".
            If returnBoolean(UCase(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("2", "1")) = UCase(15)) Then
                ' For fifteen players, the entry at index 14 gives player 1 its profession.
                RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Appendtext("\Бункер\1.txt", "Новая профессия: " & RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("14", "21"), "0") & " (Стаж: " & RandomNumber(ToDouble(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("0", "22")) - 17) - 1 & ")." & vbNewLine & "", "по умолчанию")
            End If
        End If
        ' Final block, for 16.txt. Counts above 16 pass this test too, but no later block exists,
        ' so the highest index ever read for an age is 15.
        If returnBoolean(ToDouble(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("2", "1")) > 15) Then
            ' 16.txt uses the entry at index 14 for the profession and index 15 for the age.
            RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Appendtext("\Бункер\16.txt", "Новая профессия: " & RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("14", "21"), "0") & " (Стаж: " & RandomNumber(ToDouble(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("15", "22")) - 17) - 1 & ")." & vbNewLine & "", "по умолчанию")
            ' Text comparison against "16", the largest count for which 1.txt receives a line.
            If returnBoolean(UCase(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("2", "1")) = UCase(16)) Then
                ' For sixteen players, the entry at index 15 gives player 1 its profession and
                ' index 0 its age. This is the last append the handler can make.
                RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Appendtext("\Бункер\1.txt", "Новая профессия: " & RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("15", "21"), "0") & " (Стаж: " & RandomNumber(ToDouble(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Itemvalue("0", "22")) - 17) - 1 & ")." & vbNewLine & "", "по умолчанию")
            End If
        End If
        ' Zavershit closes the event opened for psob. It runs after every append in this click has
        ' returned.
        psob.Zavershit()
    End Sub
End Module
