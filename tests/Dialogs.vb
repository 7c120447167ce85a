Friend Module Dialogs

  ''' <summary>
  ''' Runs Action; each modal box that it opens is closed, and its caption is returned.
  ''' </summary>
  Friend Function CloseModalBoxes(ByVal Action As Action) As List(Of String)
    Dim colCaptions As New List(Of String)
    Using objTimer As New Timer With {.Interval = 50}
      AddHandler objTimer.Tick, Sub()
                                  For Each objBox As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList
                                    colCaptions.Add(objBox.Text)
                                    objBox.Close()
                                  Next
                                End Sub
      objTimer.Start()
      Action()
    End Using
    Return colCaptions
  End Function

End Module
