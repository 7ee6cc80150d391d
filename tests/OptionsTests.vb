''' <summary>
''' Checks how Окно1's controls affect one another after StartShown: Бегунок1's value appears in
''' Надпись1, Галочка2 enables Бегунок1, Галочка3 sets TopMost, and Донат opens its address through
''' the first xdg-open on PATH.
''' </summary>
Public Class OptionsTests

  <Fact>
  Sub SliderValueShowsInНадпись1()
    StartShown()
    Obj("Бегунок1").Value = 7
    Assert.Equal("7", Obj("Надпись1").Text)
  End Sub

  <Fact>
  Sub Галочка2SwitchesTheSlider()
    StartShown()
    Obj("Галочка2").Checked = False
    Assert.False(Obj("Бегунок1").Enabled)
    Obj("Галочка2").Checked = True
    Assert.True(Obj("Бегунок1").Enabled)
  End Sub

  <Fact>
  Sub Галочка3KeepsОкно1OnTop()
    StartShown()
    Obj("Галочка3").Checked = True
    Assert.True(Окно10Окно10.TopMost)
    Obj("Галочка3").Checked = False
    Assert.False(Окно10Окно10.TopMost)
  End Sub

  ' A recording xdg-open first on PATH stands for the browser.
  <Fact>
  Sub ДонатOpensItsAddressOnlyWithInternetLink()
    StartShown()
    Dim folder = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())
    Dim record = Path.Combine(folder, "opened")
    Directory.CreateDirectory(folder)
    ' The script adds its arguments as one line to the record file, so each opened address becomes
    ' one line.
    File.WriteAllText(Path.Combine(folder, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$@"" >> " & record & vbLf)
    Diagnostics.Process.Start("chmod", "+x " & Path.Combine(folder, "xdg-open")).WaitForExit()
    Environment.SetEnvironmentVariable("PATH", folder & ":" & Environment.GetEnvironmentVariable("PATH"))
    Dim link As LinkLabel = Obj("Донат")
    For Each internetLink In {"Нет", "Да"}
      Obj("Донат").Props.InternetLink = internetLink
      Raise(link, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(link.Links(0)))
    Next
    ' Polls up to 50 times at 100 ms each, about five seconds, for the first opening.
    For wait = 1 To 50
      If File.Exists(record) Then Exit For
      Threading.Thread.Sleep(100)
    Next
    ' The extra pause gives a second opening time to be written, so the single-line assertion
    ' would catch it.
    Threading.Thread.Sleep(300)
    Assert.Equal({"http://localhost/"}, File.ReadAllLines(record))
  End Sub

End Class
