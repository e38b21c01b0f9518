''' <summary>What a child process does before the program ends it with End (see Harness.RunChild).</summary>
Public Module Scenarios

    ''' <summary>Starts the program and says yes to every question.</summary>
    Public Sub StartAgreeing()
        App.Start()
    End Sub

    ''' <summary>Starts the program and says no to every question.</summary>
    Public Sub StartRefusing()
        Answer = Function(t) DialogResult.No
        App.Start()
    End Sub

    Public Sub ExitByMenu()
        App.Start().Mnu_Ende.PerformClick()
    End Sub

    ''' <summary>The close box: asked first (no, then yes), then the donation window ends the program.</summary>
    Public Sub ExitByCloseBox()
        Answer = Function(t) If(t = mainExit AndAlso Shown.Where(Function(x) x = mainExit).Count = 1, DialogResult.No, DialogResult.Yes)
        Dim main = App.Start()
        main.Close()
        Console.WriteLine("STILL OPEN " & main.Visible)
        main.Close()
        Console.WriteLine("DONATION " & Forms.Form_PP.Visible)
        main.Mnu_About.PerformClick()
        WaitFor(Function() False, "the end", 30)
    End Sub

End Module
