' The program's objects. Each window and control keeps in Props the settings and values that the
' handlers in CodeAlg read and set, and RunProj finds it by its uniq name.

Public Interface IrunObj
  ReadOnly Property Props As runProps
End Interface

Public Class runProps
  Public ReadOnly Obj As Control
  ' Settings that the start gives. Yes and no are "Да" and "Нет".
  Public MainForm As String = "Нет", ForbidClose As String = "Нет", InternetLink As String = "Нет", InternetAddress As String

  Sub New(ByVal obj As Control)
    Me.Obj = obj
  End Sub

  Public Property Text As String
    Get
      Return Obj.Text
    End Get
    Set(ByVal value As String)
      Obj.Text = value
    End Set
  End Property

  ' A cell of the table by 0-based row and column.
  Public Property Itemvalue(ByVal row As Integer, ByVal col As Integer) As String
    Get
      Return CStr(DirectCast(Obj, DataGridView).Rows(row).Cells(col).Value)
    End Get
    Set(ByVal value As String)
      DirectCast(Obj, DataGridView).Rows(row).Cells(col).Value = value
    End Set
  End Property

  Public ReadOnly Property Value As String
    Get
      Return DirectCast(Obj, TrackBar).Value
    End Get
  End Property

  Public ReadOnly Property Checked As String
    Get
      Return If(DirectCast(Obj, CheckBox).Checked, "Да", "Нет")
    End Get
  End Property

  Public WriteOnly Property Enabled As String
    Set(ByVal value As String)
      Obj.Enabled = DaOrNet(value)
    End Set
  End Property

  Public WriteOnly Property TopMost As String
    Set(ByVal value As String)
      DirectCast(Obj, Form).TopMost = DaOrNet(value)
    End Set
  End Property

  ' A path that starts with "\" lies in the program's folder.
  Public Sub Appendtext(ByVal path As String, ByVal text As String, ByVal encoding As String)
    If path.StartsWith("\") Then path = ProgramFolder() & path
    path = path.Replace("\", IO.Path.DirectorySeparatorChar)
    Directory.CreateDirectory(IO.Path.GetDirectoryName(path))
    File.AppendAllText(path, text, If(encoding = "по умолчанию", System.Text.Encoding.Default, System.Text.Encoding.GetEncoding(encoding)))
  End Sub

  ' Opens the address, the object's own when none is given, in the system's browser. Under Mono
  ' Process.Start with an address fails, so on Linux xdg-open gets it.
  Public Sub GoInternetLink(ByVal address As String)
    If address Is Nothing Then address = InternetAddress
    If Environment.OSVersion.Platform = PlatformID.Unix Then
      Process.Start(New ProcessStartInfo("xdg-open", """" & address & """") With {.UseShellExecute = False})
    Else
      Process.Start(address)
    End If
  End Sub
End Class

Public Class runF
  Inherits Form
  Implements IrunObj
  Public ReadOnly Property Props As New runProps(Me) Implements IrunObj.Props
  Private inClosing As Boolean

  ' Under Mono, Application.Exit raises FormClosing again on every open form, this one too while
  ' its own handler is still running: that second time the close goes on without the handler.
  Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
    If inClosing Then Exit Sub
    inClosing = True
    MyBase.OnFormClosing(e)
    inClosing = False
  End Sub
End Class

Public Class runB
  Inherits Button
  Implements IrunObj
  Public ReadOnly Property Props As New runProps(Me) Implements IrunObj.Props
  Public ReadOnly Property MyObj As Object = Me
End Class

Public Class runTb
  Inherits TrackBar
  Implements IrunObj
  Public ReadOnly Property Props As New runProps(Me) Implements IrunObj.Props
  Public ReadOnly Property MyObj As Object = Me
End Class

Public Class runCB
  Inherits CheckBox
  Implements IrunObj
  Public ReadOnly Property Props As New runProps(Me) Implements IrunObj.Props
  Public ReadOnly Property MyObj As Object = Me
End Class

Public Class runLLb
  Inherits LinkLabel
  Implements IrunObj
  Public ReadOnly Property Props As New runProps(Me) Implements IrunObj.Props
End Class

Public Class runT
  Inherits TextBox
  Implements IrunObj
  Public ReadOnly Property Props As New runProps(Me) Implements IrunObj.Props
End Class

Public Class runCmb
  Inherits ComboBox
  Implements IrunObj
  Public ReadOnly Property Props As New runProps(Me) Implements IrunObj.Props
End Class

Public Class runDGV
  Inherits DataGridView
  Implements IrunObj
  Public ReadOnly Property Props As New runProps(Me) Implements IrunObj.Props
End Class

Public Class runL
  Inherits Label
  Implements IrunObj
  Public ReadOnly Property Props As New runProps(Me) Implements IrunObj.Props
End Class

' A non-visual object: files and folders.
Public Class runFiles
  Implements IrunObj
  Public ReadOnly Property Props As New runProps(Nothing) Implements IrunObj.Props
End Class
