Imports System.Configuration
Imports CustomClass

''' <summary>The start: reads the connection and the user from App.config and shows the main window.</summary>
Public Module Program
    Public Sub Main()
        Application.EnableVisualStyles()
        CustomModule.ConnectionString = ConfigurationManager.ConnectionStrings("FA").ConnectionString
        CustomModule.UID = ConfigurationManager.AppSettings("UserId")
        CustomModule.F = New MainWindow
        Application.Run(CustomModule.F)
    End Sub
End Module
