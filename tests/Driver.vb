<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program's windows as a user would: its own settings, files and modal windows.
''' </summary>
Friend Module Driver

    Friend Const EvaluationTitle As String = "PPCランキングチェッカー（評価版）"

    ''' <summary>
    ''' The program's settings, back at their defaults.
    ''' </summary>
    Friend Function Fresh() As WindowsApplication1.My.MySettings
        Dim settings = WindowsApplication1.My.MySettings.Default
        settings.Reset()
        Return settings
    End Function

    Friend Function TempFile(ParamArray lines As String()) As String
        Dim path As String = IO.Path.GetTempFileName()
        File.WriteAllLines(path, lines)
        Return path
    End Function

    ''' <summary>
    ''' The main window, shown as at the program's start.
    ''' </summary>
    Friend Function Shown() As MainForm
        Dim form As New MainForm()
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    ''' <summary>
    ''' Runs action while a timer answers the modal windows that it opens: message boxes are read and
    ''' closed, and any other modal window is handed once to dialog. Returns the messages shown.
    ''' </summary>
    Friend Function Answer(action As Action, Optional dialog As Action(Of Form) = Nothing) As List(Of String)
        Dim messages As New List(Of String)
        Dim answered As New List(Of Form)
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick,
                Sub()
                    For Each form As Form In Application.OpenForms.Cast(Of Form)().ToList()
                        If form.Modal And Not answered.Contains(form) Then
                            answered.Add(form)
                            If form.GetType().Name = "MessageBoxForm" Then
                                messages.Add(form.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(form))
                                form.Close()
                            Else
                                dialog(form)
                            End If
                        End If
                    Next
                End Sub
            timer.Start()
            action()
        End Using
        Return messages
    End Function

    Friend Function FindButton(parent As Control, text As String) As Button
        For Each child As Control In parent.Controls
            If TypeOf child Is Button AndAlso child.Text.Replace("&", "") = text Then
                Return child
            End If
            Dim found As Button = FindButton(child, text)
            If found IsNot Nothing Then
                Return found
            End If
        Next
        Return Nothing
    End Function
End Module
