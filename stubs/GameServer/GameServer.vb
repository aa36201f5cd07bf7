' Stand-in for the game's dedicated server, which no machine here has. EMServerManager starts it
' from the server folder (My.Settings.ExeLocation) and watches its process. It runs until it is
' ended and writes none of the server folder's files: they are laid beside it by hand.
Module GameServer
    Sub Main()
        Console.WriteLine("Game server stand-in running in " & Environment.CurrentDirectory & "; end its process to stop it.")
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub
End Module
