''' <summary>
''' Stores a new main form in Common.Forms.Main, then runs it as the application.
''' </summary>
Module Program
    Sub Main()
        Common.Forms.Main = New Forms.Main()
        Application.Run(Common.Forms.Main)
    End Sub
End Module
