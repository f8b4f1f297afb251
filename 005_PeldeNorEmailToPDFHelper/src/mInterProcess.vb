' Passes a text message to another local process over a named pipe, and maps Word export format
' codes to short display names. subSendMessage gives up without error if no listener answers in
' time, so callers cannot tell whether the message arrived.
Imports System.IO
Imports System.Runtime.Remoting
Imports System.IO.Pipes
Imports System.Security.AccessControl
Imports System.Security.Principal
Imports PeldeNor.EmailToPDFHelper.mWordAutomation

Public Module mInterProcess

    ''---------------------------------------------- SEND MESSAGE ------------------------------------------------------------------
    ' PURPOSE: Send Message to the main form
    ' VALUE: strMessage - String Message
    ' RETURN: Send Message to Main Form
    ' CREATED ON : 28/02/2013
    ''-------------------------------------------------------------------------------------------------------------------------
    Public Sub subSendMessage(strMessage As String)
        Dim strPipePeldeNor As String = ""
        strPipePeldeNor = "PeldeNor.EPO"
        Using pipeClient As New NamedPipeClientStream(".", strPipePeldeNor, PipeDirection.Out, PipeOptions.Asynchronous)
            Try
                ' The call waits up to 2000 ms for the pipe server. On timeout or any other
                ' connect error the message is dropped and the Sub returns.
                pipeClient.Connect(2000)
            Catch ex As Exception
                Return
            End Try

            Using stream As New StreamWriter(pipeClient)
                ' Each message is written as one line ending in "|". Disposing the writer flushes
                ' it and closes the pipe.
                stream.WriteLine(strMessage & "|")
            End Using

        End Using
    End Sub
    Public Function getDocumentFormatName(ByVal intFormat As mWordAutomation.typExportToFile) As String
        Dim strResults As String = ""
        ' Document, DocumentDefault and MHT all map to "Word". Any format not listed returns an
        ' empty string.
        Select Case intFormat
            Case typExportToFile.wdFormatDocument
                strResults = "Word"
            Case typExportToFile.wdFormatDocumentDefault
                strResults = "Word"
            Case typExportToFile.wdFormatFilteredHTML
                strResults = "HTML"
            Case typExportToFile.wdFormatMHT
                strResults = "Word"
            Case typExportToFile.wdFormatOpenDocumentText
                strResults = "Open"
            Case typExportToFile.wdFormatPDF
                strResults = "PDF"
            Case typExportToFile.wdFormatRTF
                strResults = "RTF"
            Case typExportToFile.wdFormatXPS
                strResults = "XPS"
        End Select
        Return strResults
    End Function
End Module
