<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module Helpers
    'Closes each MessageBox the next action shows, and counts them.
    Public Function ClosingMessageBoxes(ByVal action As Action) As Integer
        Dim count As Integer
        ' The timer ticks on the UI thread, and its ticks are still dispatched while the action's
        ' modal message box runs its loop. So the handler can find message boxes by the type name
        ' "MessageBoxForm" and close them.
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                           If frm.GetType().Name = "MessageBoxForm" Then
                                               count += 1
                                               frm.Close()
                                           End If
                                       Next
                                   End Sub
            timer.Start()
            action()
        End Using
        Return count
    End Function

    Public Function ReadReg(ByVal name As String) As String
        Dim reg As New PririNor.cRegistry With {.RegKoumoku = name}
        reg.ReadRegData()
        Return reg.RegData
    End Function

    Public Sub WriteReg(ByVal name As String, ByVal value As String)
        Dim reg As New PririNor.cRegistry With {.RegKoumoku = name, .RegData = value}
        ' A Nothing value calls DelSAMPLE instead of writing, so restoring a setting that was
        ' never stored does not store an empty one.
        If value Is Nothing Then reg.DelSAMPLE() Else reg.WriteRegData()
    End Sub
End Module
