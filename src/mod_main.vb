Friend Module mod_main

    ' Values shared with frm_main
    ''' <summary>
    ''' The program's own folder: it holds the NBH files and the RUU.
    ''' </summary>
    Friend currPath As String = Application.StartupPath
    ''' <summary>
    ''' 0 English, 1 Russian.
    ''' </summary>
    Friend currUILang As Integer = 0
    Friend restartUtil As Boolean = False
    Friend rkAppKey As String = "HKEY_CURRENT_USER\Software\KovskyAdvancedRUU"

    ''' <summary>
    ''' RUU option names, indexed by frm_main.ruuAction.
    ''' </summary>
    Private ruuOptions() As String = {"", "Regular", "Custom", "SSPL", "Task29"}

    Friend Sub Main()
        Application.EnableVisualStyles()
        Do
            ' A missing key or value reads as 0, English
            currUILang = CInt(Microsoft.Win32.Registry.GetValue(rkAppKey, "L", 0))

            ' Bare names of the NBH files in currPath, sorted
            Dim nbhList As New List(Of String)
            For Each nbhFile As String In IO.Directory.GetFiles(currPath, "*.nbh")
                nbhList.Add(IO.Path.GetFileName(nbhFile))
            Next
            nbhList.Sort()

            Using frm As New frm_main(nbhList)
                If frm.ShowDialog() <> DialogResult.OK Then Exit Do

                ' Hand the choice to the RUU and wait for it to end
                Dim ruuArgs As String = ruuOptions(frm.ruuAction)
                If frm.ruuAction < 4 Then ruuArgs &= " """ & IO.Path.Combine(currPath, frm.ruuRomFileName) & """"
                Process.Start(IO.Path.Combine(currPath, "RUU.exe"), ruuArgs).WaitForExit()
            End Using
        Loop While restartUtil
    End Sub

End Module
