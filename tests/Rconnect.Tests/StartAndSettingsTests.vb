''' <summary>
''' Starts the program in a new folder and checks that it creates the settings file, that the title
''' shows it is disconnected, and that the save-settings button moves with the window's width. The
''' first run ends by setting httpServerPort and closing. Between the two runs the port is reset to
''' 1, so the second start from the same folder can only show 61234 if it loaded it from
''' RconnectSettings.xml.
''' </summary>
Public Class StartAndSettingsTests

    <Fact>
    Public Sub Job01_StartCreatesSettingsAndCloseSavesThem()
        Dim theFolder As String = NewFolder()
        StartProgram(theFolder)
        Try
            WaitForLog("Empty settings file found, creating new file...")
            WaitForLog("Rconnect 4.104 started")
            Assert.True(File.Exists(Path.Combine(theFolder, "RconnectSettings.xml")))
            Assert.Equal("MPRconnect 4.104 [Disconnected]", Window.Text)
            Dim theLeft As Integer
            UI(Sub()
                   theLeft = Window.buttonSaveServerSettings.Left
                   Window.Width += 100
               End Sub)
            UI(Sub()
                   Assert.Equal(theLeft + 100, Window.buttonSaveServerSettings.Left)
                   Window.Width -= 100
               End Sub)
            httpServerPort = 61234
        Finally
            CloseProgram()
        End Try
        httpServerPort = 1

        StartProgram(theFolder)
        Try
            WaitForLog("Loading settings...")
            Assert.Equal(61234, httpServerPort)
        Finally
            CloseProgram()
        End Try
    End Sub

End Class
