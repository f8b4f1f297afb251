Imports System.IO
Imports System.IO.Pipes

''' <summary>
''' Listens on the named pipe pipeName for the document processor's messages. The processor
''' (mInterProcess.subSendMessage) connects, writes one line ending in "|" and disconnects. Each line,
''' without that "|" (so that a numeric reply still reads as a number), is handed to
''' mPipes.InterProcessMessagesAgent on owner's thread.
''' </summary>
Public Class PipeServer
    Public Shared pipeName As String
    Public Shared owner As Form
    Private Shared blnStop As Boolean = False

    ''' <summary>
    ''' The listener loop of the background thread, until stopPipeServer. A failed pipe is opened
    ''' again after a second. Each connection is read while the next instance already listens, so
    ''' that a message sent right after another is not lost between the two.
    ''' </summary>
    Public Shared Sub createPipeServer()
        Dim objNextServer As NamedPipeServerStream = Nothing
        blnStop = False
        Do While Not blnStop
            Try
                Using objPipeServer As NamedPipeServerStream = If(objNextServer, New NamedPipeServerStream(pipeName, PipeDirection.In, NamedPipeServerStream.MaxAllowedServerInstances))
                    objNextServer = Nothing
                    objPipeServer.WaitForConnection()
                    objNextServer = New NamedPipeServerStream(pipeName, PipeDirection.In, NamedPipeServerStream.MaxAllowedServerInstances)
                    Using objReader As New StreamReader(objPipeServer)
                        Dim strMessage As String = objReader.ReadLine()
                        Do While strMessage IsNot Nothing And Not blnStop
                            If strMessage.EndsWith("|") Then strMessage = strMessage.Substring(0, strMessage.Length - 1)
                            owner.BeginInvoke(New Action(Of String)(AddressOf InterProcessMessagesAgent), strMessage)
                            strMessage = objReader.ReadLine()
                        Loop
                    End Using
                End Using
            Catch ex As Exception
                If Not blnStop Then Threading.Thread.Sleep(1000)
            End Try
        Loop
        If objNextServer IsNot Nothing Then objNextServer.Dispose()
    End Sub

    ''' <summary>
    ''' Ends the loop: the flag is set, then a connection of our own wakes the waiting server.
    ''' </summary>
    Public Shared Sub stopPipeServer()
        blnStop = True
        Try
            Using objClient As New NamedPipeClientStream(".", pipeName, PipeDirection.Out)
                objClient.Connect(1000)
            End Using
        Catch ex As Exception
        End Try
    End Sub
End Class
