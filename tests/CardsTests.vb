Imports System.Linq
Imports System.Text.RegularExpressions

Public Class CardsTests

  ''' <summary>
  ''' Setting SelectedItem gives the drop-down list the Text that the handlers compare.
  ''' </summary>
  Sub Choose(ByVal list As String, ByVal item As String)
    DirectCast(Obj(list), ComboBox).SelectedItem = item
  End Sub

  ''' <summary>
  ''' Text is set directly, so the digit-only KeyPress filter is not involved.
  ''' </summary>
  Sub Type(ByVal box As String, ByVal text As String)
    DirectCast(Obj(box), TextBox).Text = text
  End Sub

  ' The experience figure of a line is from 0 to the age less 18.
  Sub AssertExperience(ByVal line As String, ByVal age As String)
    ' The regex takes the number at the end of a line, before an optional ")" and the final ".".
    ' Both "(Стаж: 12)." and "Новый стаж хобби: 12." give 12.
    Dim figure = CInt(Regex.Match(line, "(\d+)\)?\.$").Groups(1).Value)
    ' The upper bound of age minus 18 matches RandomNumber(age - 17) - 1 in the handlers.
    Assert.InRange(figure, 0, CInt(age) - 18)
  End Sub

  <Fact>
  Sub NewProfessionIsNoneThatAPlayerHolds()
    StartShown()
    Choose("Список1", "Профессию")
    ' Thirty draws give the retry loop many chances to hit a held profession. The snapshot is
    ' retaken each time and includes player 3's current profession.
    For draw = 1 To 30
      Dim held = Enumerable.Range(0, 16).Select(Function(row) Cell(row, 21)).ToList()
      Type("Текст1", "3")
      Press("Кнопка2")
      Assert.DoesNotContain(Cell(2, 21), held)
      Assert.StartsWith("Новая профессия: " & Cell(Cell(2, 21), 0) & " (Стаж: ", Lines(3).Last())
      AssertExperience(Lines(3).Last(), Cell(2, 22))
      Assert.Equal("", Obj("Текст1").Text)
    Next
  End Sub

  <Fact>
  Sub NewHealthTraitAndPhobia()
    StartShown()
    For Each choice In {"Здоровье", "Черту характера", "Фобию"}
      Choose("Список1", choice)
      Type("Текст1", "3")
      Press("Кнопка2")
    Next
    Dim traits = Enumerable.Range(0, 29).Select(Function(row) "Новая черта характера: " & Cell(row, 6) & ".")
    ' The middle line is a random trait, so it is taken from the file itself and then checked
    ' against column 6 on the next line.
    Assert.Equal({"Новое здоровье: " & Cell(Cell(2, 23), 5) & ".", Lines(3)(1), "Новая фобия: " & Cell(Cell(2, 24), 7) & "."}, Lines(3))
    Assert.Contains(Lines(3)(1), traits)
    Assert.NotEqual("", Cell(Cell(2, 23), 5))
    Assert.NotEqual("", Cell(Cell(2, 24), 7))
  End Sub

  <Fact>
  Sub NoChoiceWritesNothing()
    StartShown()
    Type("Текст1", "3")
    Press("Кнопка2")
    ' With nothing chosen in Список1 no branch matches, so player 3's file stays empty.
    Assert.Empty(Lines(3))
    Assert.Equal("", Obj("Текст1").Text)
  End Sub

  <Fact>
  Sub TwoPlayersSwapACard()
    StartShown()
    ' Each entry holds the list item with its file prefix, the index column, and the column of
    ' names that the index points into.
    For Each swap In {({"Здоровьем", "Новое здоровье: "}, 23, 5), ({"Фобией", "Новая фобия: "}, 24, 7), ({"Багажом", "Новый багаж: "}, 25, 10)}
      Dim col = swap.Item2, names = swap.Item3
      Dim second = Cell(1, col), fifth = Cell(4, col)
      Choose("Список2", swap.Item1(0))
      Type("Текст2", "2")
      Type("Текст3", "5")
      Press("Кнопка3")
      Assert.Equal({fifth, second}, {Cell(1, col), Cell(4, col)})
      ' Player 2's file names the value player 5 held before the swap, and player 5's file names
      ' player 2's old value.
      Assert.Equal(swap.Item1(1) & Cell(fifth, names) & ".", Lines(2).Last())
      Assert.Equal(swap.Item1(1) & Cell(second, names) & ".", Lines(5).Last())
      Assert.Equal({"", ""}, {Obj("Текст2").Text, Obj("Текст3").Text})
    Next
  End Sub

  <Theory, InlineData(6), InlineData(8)>
  Sub ProfessionsPassRound(ByVal count As Integer)
    StartShown()
    ' Cell (2, 1) is given the number of players before the press.
    Cell(2, 1) = count
    Press("Кнопка4")
    For player = 1 To count
      ' Each player receives the previous player's profession, and player 1 receives the last
      ' player's. With 6 players, player 1 gets player 6's and player 4 gets player 3's.
      Dim giver = If(player = 1, count, player - 1)
      Assert.Equal(1, Lines(player).Length)
      Assert.StartsWith("Новая профессия: " & Cell(Cell(giver - 1, 21), 0) & " (Стаж: ", Lines(player)(0))
      AssertExperience(Lines(player)(0), Cell(player - 1, 22))
    Next
    ' The player after the last one gets no file lines.
    Assert.Empty(Lines(count + 1))
  End Sub

  <Theory, InlineData("Кнопка5", 30), InlineData("Кнопка6", -30)>
  Sub PlayerAgesBy30Years(ByVal button As String, ByVal years As Integer)
    StartShown()
    ' The expected age is computed before the press changes the cell.
    Dim age = CInt(Cell(4, 22)) + years
    Type("Текст4", "5")
    Press(button)
    Assert.Equal(CStr(age), Cell(4, 22))
    Assert.Equal("Новый возраст: " & age & ".", Lines(5)(0))
    Assert.StartsWith("Новый стаж профессии: ", Lines(5)(1))
    AssertExperience(Lines(5)(1), age)
    Assert.StartsWith("Новый стаж хобби: ", Lines(5)(2))
    AssertExperience(Lines(5)(2), age)
    Assert.Equal("", Obj("Текст4").Text)
  End Sub

  <Fact>
  Sub PlayerNumberFieldsTakeDigits()
    StartShown()
    For Each box In {"Текст1", "Текст2", "Текст3", "Текст4"}
      ' The test sends a letter, a digit and Backspace, and only the letter should be dropped.
      For Each key In {"a"c, "7"c, ChrW(Keys.Back)}
        Dim e As New KeyPressEventArgs(key)
        Raise(Obj(box), "OnKeyPress", e)
        Assert.Equal(key = "a"c, e.Handled)
      Next
    Next
  End Sub

End Class
