Imports System.IO

Namespace TreeDesigner

    ''' <summary>
    ''' Files the program writes beside its settings.
    ''' </summary>
    Public Class FileUtility

        Private Shared ReadOnly lkConsoleLog As New Object

        ''' <summary>
        ''' The console log: everything read from the sensor, appended as it arrives.
        ''' </summary>
        Public Shared ReadOnly Property ConsoleLogPath As String
            Get
                Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), My.Application.Info.ProductName, "console.log")
            End Get
        End Property

        ''' <summary>
        ''' Appends text as it is, adding no line break. Write errors are ignored so logging never
        ''' stops communication.
        ''' </summary>
        Public Shared Sub AppendConsoleLog(ByVal text As String)
            SyncLock lkConsoleLog
                Try
                    Directory.CreateDirectory(Path.GetDirectoryName(ConsoleLogPath))
                    File.AppendAllText(ConsoleLogPath, text)
                Catch
                End Try
            End SyncLock
        End Sub

    End Class

End Namespace
