' Handles events for two runF windows and one runLLb link label. On close, a window stays open
' when DaOrNet accepts its ForbidClose; it ends the application when it is the main form or
' shutdown has begun; otherwise it is only hidden. Disposing a main form starts shutdown through
' the shared RunProj.isCLOSING flag. TextBoxAllow filters key presses, and the link opens only
' when DaOrNet accepts InternetLink.
Partial Module CodeAlg

  Public WithEvents Окно10Окно10 As runF
  Public WithEvents Окно10Донат0 As runLLb
  Public WithEvents _Полезные_объекты0_Полезные_объекты0 As runF

#Region "Окно10"

  Sub Окно10Окно10_DisposedEnd(ByVal sender As Object, ByVal e As System.EventArgs)
    ' The flag is set before Application.Exit so every open form's FormClosing handler takes its
    ' exit branch instead of cancelling and hiding.
    If DaOrNet(Окно10Окно10.Props.MainForm) Then RunProj.isCLOSING = True : Application.Exit()
  End Sub

  Sub Окно10Окно10_FormClosingNado(sender As Object, e As System.Windows.Forms.FormClosingEventArgs)
    ' ForbidClose is checked first, so it blocks closing even during shutdown.
    If DaOrNet(Окно10Окно10.Props.ForbidClose) Then
      e.Cancel = True
    ElseIf UCase(Окно10Окно10.Props.MainForm) = UCase(trans("Да", False, False, False, False)) Or RunProj.isCLOSING Then
      Окно10Окно10.Hide() 'чтобы при закрытии Ярлык сразу исчезал (а не несколько секунд висел на экране до полного закрытия приложения)
      Application.Exit()
    Else
      ' Cancelling keeps a non-main form alive, so it can be shown again later.
      e.Cancel = True
      Окно10Окно10.Hide()
    End If
  End Sub

  Sub Окно10Текст10_KeyPressNado(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    ' When TextBoxAllow returns True, the keystroke is marked handled and never reaches the text
    ' box.
    e.Handled = TextBoxAllow(sender, e)
  End Sub

  Sub Окно10Текст20_KeyPressNado(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    e.Handled = TextBoxAllow(sender, e)
  End Sub

  Sub Окно10Текст30_KeyPressNado(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    e.Handled = TextBoxAllow(sender, e)
  End Sub

  Sub Окно10Текст40_KeyPressNado(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    e.Handled = TextBoxAllow(sender, e)
  End Sub

  Sub Окно10Донат0_LinkClickedNado(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
    If DaOrNet(Окно10Донат0.Props.InternetLink) Then Окно10Донат0.Props.GoInternetLink(Nothing)
  End Sub

#End Region

#Region "Полезные_объекты0"

  Sub _Полезные_объекты0_Полезные_объекты0_DisposedEnd(ByVal sender As Object, ByVal e As System.EventArgs)
    If DaOrNet(_Полезные_объекты0_Полезные_объекты0.Props.MainForm) Then RunProj.isCLOSING = True : Application.Exit()
  End Sub

  Sub _Полезные_объекты0_Полезные_объекты0_FormClosingNado(sender As Object, e As System.Windows.Forms.FormClosingEventArgs)
    If DaOrNet(_Полезные_объекты0_Полезные_объекты0.Props.ForbidClose) Then
      e.Cancel = True
    ElseIf UCase(_Полезные_объекты0_Полезные_объекты0.Props.MainForm) = UCase(trans("Да", False, False, False, False)) Or RunProj.isCLOSING Then
      _Полезные_объекты0_Полезные_объекты0.Hide() 'чтобы при закрытии Ярлык сразу исчезал (а не несколько секунд висел на экране до полного закрытия приложения)
      Application.Exit()
    Else
      ' This is the same hide-instead-of-close rule as the first window.
      e.Cancel = True
      _Полезные_объекты0_Полезные_объекты0.Hide()
    End If
  End Sub

#End Region

End Module
