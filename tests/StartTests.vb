''' <summary>
''' Checks what Start sets up and how windows close: the listed controls sit on Окно1, the hidden
''' useful-objects window and the files object are registered, the table is filled, and closing
''' hides, is blocked or ends the program.
''' </summary>
Public Class StartTests

  <Fact>
  Sub StartPutsEveryObjectOnОкно1AndFillsTheTable()
    StartShown()
    Assert.False(RunProj.isINITIALIZATED)
    Assert.Same(Окно10Окно10, Obj("Окно1"))
    Assert.Equal("Да", Окно10Окно10.Props.MainForm)
    For Each name In {"Текст1", "Текст2", "Текст3", "Текст4", "Кнопка2", "Кнопка3", "Кнопка4", "Кнопка5", "Кнопка6",
                      "Список1", "Список2", "Таблица1", "Бегунок1", "Надпись1", "Галочка2", "Галочка3", "Донат"}
      Assert.Same(Окно10Окно10, DirectCast(Obj(name), Control).Parent)
    Next
    Assert.Same(_Полезные_объекты0_Полезные_объекты0, RunProj.GetObjFromUniqName("_Полезные объекты._Полезные объекты"))
    Assert.False(_Полезные_объекты0_Полезные_объекты0.Visible)
    Assert.IsType(Of runFiles)(RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки"))
    Assert.Equal("Альпинист", Cell(92, 0))
    Assert.Equal("6", Cell(2, 1))
  End Sub

  <Fact>
  Sub AWindowThatIsNotTheMainOneOnlyHides()
    StartShown()
    Dim useful = _Полезные_объекты0_Полезные_объекты0
    useful.Show()
    useful.Close()
    Assert.False(useful.Visible)
    ' Closing a window that is not the main one hides it without disposing it, so it can be shown
    ' again.
    Assert.False(useful.IsDisposed)
    useful.Show()
    Assert.True(useful.Visible)
    useful.Hide()
  End Sub

  <Fact>
  Sub ForbidCloseKeepsTheWindowOpen()
    StartShown()
    Окно10Окно10.Props.ForbidClose = "Да"
    Окно10Окно10.Close()
    Assert.True(Окно10Окно10.Visible)
    Окно10Окно10.Props.ForbidClose = "Нет"
  End Sub

  <Fact>
  Sub ClosingTheMainWindowEndsTheProgram()
    StartShown()
    Окно10Окно10.Close()
    Assert.True(Окно10Окно10.IsDisposed)
    ' isCLOSING stays set after this test, and StartShown sets it back to False before each test.
    Assert.True(RunProj.isCLOSING)
  End Sub

End Class
