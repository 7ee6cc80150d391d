Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Starts the program as Sub Main does, with Окно1 shown, and reaches its objects and files.
Module Program

  Sub StartShown()
    Dim folder = Path.Combine(ProgramFolder(), "Бункер")
    If Directory.Exists(folder) Then Directory.Delete(folder, True)
    RunProj.isCLOSING = False
    Start()
    Окно10Окно10.Show()
  End Sub

  Function Obj(ByVal name As String) As Object
    Return RunProj.GetObjFromUniqName("Окно1." & name)
  End Function

  Property Cell(ByVal row As Integer, ByVal col As Integer) As String
    Get
      Return Obj("Таблица1").Props.Itemvalue(row, col)
    End Get
    Set(ByVal value As String)
      Obj("Таблица1").Props.Itemvalue(row, col) = value
    End Set
  End Property

  Function Lines(ByVal player As Integer) As String()
    Dim file = Path.Combine(ProgramFolder(), "Бункер", player & ".txt")
    Return If(IO.File.Exists(file), IO.File.ReadAllLines(file), New String() {})
  End Function

  Sub Press(ByVal button As String)
    DirectCast(Obj(button), Button).PerformClick()
  End Sub

  ' Raises an event on the control through its own On... method, as a key or a click does.
  Sub Raise(ByVal control As Control, ByVal method As String, ByVal e As EventArgs)
    control.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {e})
  End Sub

End Module
