' The start: creates the windows and their objects, registers each under its uniq name, joins
' every handler of CodeAlg to its control's event and runs Окно1.
Module Zapusk

  ''' <summary>
  ''' This is the single registry that handlers search by uniq name. Start fills it, and the
  ''' handlers in CodeAlg only read it.
  ''' </summary>
  Public RunProj As New RunningProject

  Sub Main()
    ' Start must run first because it creates Окно10Окно10, which Application.Run then shows and
    ' runs until it closes.
    Start()
    Application.Run(Окно10Окно10)
  End Sub

  Public Sub Start()
    ' The flag stays True from before the first object is made until every handler is attached, so
    ' a handler that runs in between leaves at its first line.
    RunProj.isINITIALIZATED = True
    Окно10Окно10 = New runF With {.Text = "Бункер", .ClientSize = New Size(760, 560)}
    Окно10Окно10.Props.MainForm = "Да"
    ' The main window is registered as "Окно1.Окно1", the name the TopMost handler looks up.
    RunProj.Add("Окно1.Окно1", Окно10Окно10)
    AddHandler Окно10Окно10.FormClosing, AddressOf Окно10Окно10_FormClosingNado
    AddHandler Окно10Окно10.Disposed, AddressOf Окно10Окно10_DisposedEnd
    _Полезные_объекты0_Полезные_объекты0 = New runF With {.Text = "_Полезные объекты"}
    RunProj.Add("_Полезные объекты._Полезные объекты", _Полезные_объекты0_Полезные_объекты0)
    ' This object's Props wraps no control, so only runProps members that never touch Obj, such as
    ' Appendtext, work on it.
    RunProj.Add("_Полезные объекты._Файлы и папки", New runFiles)
    AddHandler _Полезные_объекты0_Полезные_объекты0.FormClosing, AddressOf _Полезные_объекты0_Полезные_объекты0_FormClosingNado
    AddHandler _Полезные_объекты0_Полезные_объекты0.Disposed, AddressOf _Полезные_объекты0_Полезные_объекты0_DisposedEnd

    ' DropDownList limits the text to one of these items or empty, and the new-card handler
    ' compares against exactly these words.
    Place(New runCmb With {.DropDownStyle = ComboBoxStyle.DropDownList}, "Список1", "", 10, 10, 150).Items.AddRange({"Профессию", "Здоровье", "Черту характера", "Фобию"})
    AddHandler Place(New runT, "Текст1", "", 170, 10, 40).KeyPress, AddressOf Окно10Текст10_KeyPressNado
    Окно10Кнопка20 = Place(New runB, "Кнопка2", "Новая карта игроку", 220, 8, 200)
    Place(New runCmb With {.DropDownStyle = ComboBoxStyle.DropDownList}, "Список2", "", 10, 45, 150).Items.AddRange({"Здоровьем", "Фобией", "Багажом"})
    AddHandler Place(New runT, "Текст2", "", 170, 45, 40).KeyPress, AddressOf Окно10Текст20_KeyPressNado
    AddHandler Place(New runT, "Текст3", "", 220, 45, 40).KeyPress, AddressOf Окно10Текст30_KeyPressNado
    Окно10Кнопка30 = Place(New runB, "Кнопка3", "Обменять игроков картой", 270, 43, 200)
    Окно10Кнопка40 = Place(New runB, "Кнопка4", "Передать профессии по кругу", 10, 80, 250)
    AddHandler Place(New runT, "Текст4", "", 10, 118, 40).KeyPress, AddressOf Окно10Текст40_KeyPressNado
    Окно10Кнопка50 = Place(New runB, "Кнопка5", "+30 лет", 60, 116, 100)
    Окно10Кнопка60 = Place(New runB, "Кнопка6", "-30 лет", 170, 116, 100)
    Окно10Бегунок10 = Place(New runTb, "Бегунок1", "", 490, 8, 200)
    ' Надпись1 starts with the slider's initial value. After that, only the ValueChanged handler
    ' updates it.
    Place(New runL, "Надпись1", Окно10Бегунок10.Value, 700, 12, 50)
    Окно10Галочка20 = Place(New runCB With {.Checked = True}, "Галочка2", "Бегунок включён", 490, 60, 200)
    Окно10Бегунок10.Enabled = Окно10Галочка20.Checked
    Окно10Галочка30 = Place(New runCB, "Галочка3", "Поверх всех окон", 490, 90, 200)
    Окно10Донат0 = Place(New runLLb, "Донат", "Донат", 490, 120, 100)
    Окно10Донат0.Props.InternetLink = "Да"
    Окно10Донат0.Props.InternetAddress = "http://localhost/"
    ' Twenty-six columns cover indexes 0 to 25, which the handlers read. With AllowUserToAddRows
    ' off there is no trailing blank row, so row N holds line N+1 of the file.
    Dim Таблица1 = Place(New runDGV With {.ColumnCount = 26, .AllowUserToAddRows = False, .Height = 400}, "Таблица1", "", 10, 150, 740)
    ' Each line, split on tabs, becomes one row, and a line with fewer than 26 fields leaves the
    ' remaining cells empty.
    For Each line In File.ReadAllLines(IO.Path.Combine(ProgramFolder(), "Таблица1.txt"))
      Таблица1.Rows.Add(Split(line, vbTab))
    Next

    ' Handlers are attached only after every object exists and the table is filled.
    AddHandler Окно10Кнопка20.Click, AddressOf Окно10Кнопка20_Click
    AddHandler Окно10Кнопка30.Click, AddressOf Окно10Кнопка30_Click
    AddHandler Окно10Кнопка40.Click, AddressOf Окно10Кнопка40_Click
    AddHandler Окно10Кнопка50.Click, AddressOf Окно10Кнопка50_Click
    AddHandler Окно10Кнопка60.Click, AddressOf Окно10Кнопка60_Click
    AddHandler Окно10Бегунок10.ValueChanged, AddressOf Окно10Бегунок10_Valuechanged
    AddHandler Окно10Галочка20.CheckedChanged, AddressOf Окно10Галочка20_Checkedchanged
    AddHandler Окно10Галочка30.CheckedChanged, AddressOf Окно10Галочка30_Checkedchanged
    AddHandler Окно10Донат0.LinkClicked, AddressOf Окно10Донат0_LinkClickedNado
    RunProj.isINITIALIZATED = False
  End Sub

  ' Puts an object on Окно1 and registers it as "Окно1." & name.
  Function Place(Of T As {Control, IrunObj})(ByVal obj As T, ByVal name As String, ByVal text As String, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer) As T
    ' Place returns obj typed as T, so callers keep the concrete type. That lets them store a runB
    ' or chain .Items or .KeyPress straight onto the result.
    obj.Text = text
    obj.Location = New Point(x, y)
    obj.Width = width
    Окно10Окно10.Controls.Add(obj)
    ' A second object placed under the same name replaces the first in RunProj.
    RunProj.Add("Окно1." & name, obj)
    Return obj
  End Function

  ' The folder of App.exe.
  Function ProgramFolder() As String
    ' CodeBase is a file URI. LocalPath turns it into a path, and GetDirectoryName drops the file
    ' name.
    Return IO.Path.GetDirectoryName(New Uri(Reflection.Assembly.GetExecutingAssembly().CodeBase).LocalPath)
  End Function

  Function DaOrNet(ByVal text As String) As Boolean
    ' Only text that upper-cases to "ДА" counts as yes, so "да" and "Да" give True. "Нет", "" and
    ' anything else give False.
    Return UCase(text) = "ДА"
  End Function

  ' The text in the program's language, which is Russian: the text itself.
  Function trans(ByVal text As String, ByVal ParamArray flags() As Boolean) As String
    ' The flags are ignored.
    Return text
  End Function

  Function returnBoolean(ByVal value As Object) As Boolean
    Return CBool(value)
  End Function

  Function ToDouble(ByVal value As Object) As Double
    ' Val reads the leading number and ignores the rest, so "12abc" gives 12 and "" gives 0.
    Return Val(value)
  End Function

  ' True for a character to drop: the player number fields take digits and editing keys.
  Function TextBoxAllow(ByVal sender As Object, ByVal e As KeyPressEventArgs) As Boolean
    ' "a" gives True and is dropped. "7" and Backspace, a control character, give False and reach
    ' the box.
    Return Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar))
  End Function

End Module

' Props.RandomNumber(n), also called as RandomNumber(n): a whole number from 1 to n, from one
' Random for the whole program.
Module Props
  ''' <summary>
  ''' One generator serves the whole run, so draws made in quick succession come from a single
  ''' sequence.
  ''' </summary>
  Private ReadOnly generator As New Random

  Function RandomNumber(ByVal n As Double) As Integer
    ' NextDouble is from 0 up to but not including 1, so for n = 93 the product stays below 93.
    ' Int then gives 0 to 92, and the result is 1 to 93.
    Return Int(generator.NextDouble() * n) + 1
  End Function
End Module

' The running project: its objects by uniq name, and whether it is starting or closing.
Public Class RunningProject
  ''' <summary>
  ''' Start sets isINITIALIZATED, and every handler in CodeAlg reads it.
  ''' </summary>
  Public isINITIALIZATED, isCLOSING As Boolean
  Private ReadOnly objects As New Dictionary(Of String, IrunObj)

  Public Sub Add(ByVal uniqName As String, ByVal obj As IrunObj)
    ' Assigning through the indexer means a name added again replaces the earlier object instead
    ' of failing.
    objects(uniqName) = obj
  End Sub

  Public Function GetObjFromUniqName(ByVal uniqName As String) As IrunObj
    ' An unknown name throws KeyNotFoundException rather than returning Nothing.
    Return objects(uniqName)
  End Function
End Class

' Which object raised which event, while its handler runs; Zavershit ends that.
Public Class PropertysSobyt
  ''' <summary>
  ''' Current is the innermost event being handled. Each new context keeps the one it replaced,
  ''' which forms a stack.
  ''' </summary>
  Public Shared Current As PropertysSobyt
  Public ReadOnly Obj As Object, Args As EventArgs, Extra As Object, EventName As String
  Private ReadOnly previous As PropertysSobyt

  Sub New(ByVal obj As Object, ByVal args As EventArgs, ByVal extra As Object, ByVal eventName As String)
    Me.Obj = obj : Me.Args = args : Me.Extra = extra : Me.EventName = eventName
    previous = Current
    Current = Me
  End Sub

  Sub Zavershit()
    ' This restores the context that was current when this one was built, so nested contexts have
    ' to end in reverse order of creation.
    Current = previous
  End Sub
End Class
