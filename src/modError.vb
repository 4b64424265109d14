' Appends text records to log files, opening the file on each call and closing it before
' returning. WriteToErrorLog builds a multi-line block (timestamp, module, routine, line number,
' message) and writes it to gsErrorLogFile. WriteToLog writes one optionally timestamped line to a
' file the caller names, and can replace that file's contents. Both return True on success and
' catch every exception, returning False instead.
Option Explicit On
Option Strict On

Imports System.IO

Module modError

    ''' <summary>
    ''' The path is built once, when the module is initialised, from the executable's folder and
    ''' assembly name; reassigning it redirects later WriteToErrorLog calls.
    ''' </summary>
    Public gsErrorLogFile As String = My.Application.Info.DirectoryPath + "\" + My.Application.Info.AssemblyName + "_ErrorLog.txt"

    Public Function WriteToErrorLog(ByVal sModulemName As String, ByVal sRoutine As String,
                                    ByVal sText As String, Optional ByVal ERL As Long = 0) As Boolean
        Dim bRet As Boolean = False
        Try
            Dim theContents As String = ""

            theContents = theContents & "Date/Time: " & Format(Now, "yyyy-MM-dd HH:mm:ss") & vbNewLine
            theContents = theContents & "Module Name: " & sModulemName & vbNewLine
            theContents = theContents & "Routine: " & sRoutine & vbNewLine
            ' ERL defaults to 0 when the caller omits it, so "0" here means no line number was
            ' passed.
            theContents = theContents & "Line Number: " & ERL & vbNewLine
            theContents = theContents & "Message: " & sText & vbNewLine
            theContents = theContents & "----------------------------------------------" & vbNewLine & vbNewLine

            Debug.Print(theContents)

            'Write to log
            Dim objWriter As System.IO.StreamWriter
            Dim objFile As New FileInfo(gsErrorLogFile)

            If objFile.Exists = True Then
                objWriter = File.AppendText(gsErrorLogFile)   'open existing file
            Else
                objWriter = File.CreateText(gsErrorLogFile)   ' Create file
            End If

            ' The block already ends in a blank line, and this extra newline leaves two empty
            ' lines between entries.
            objWriter.Write(theContents + vbNewLine)
            objWriter.Flush()
            objWriter.Close()
            objWriter = Nothing
            bRet = True
        Catch ex As Exception
            bRet = False
        End Try

        Return bRet

    End Function

    Public Function WriteToLog(sLogFile As String, sText As String, Optional bReplace As Boolean = False, Optional InsertDateStamp As Boolean = True) As Boolean
        Dim bRet As Boolean = False
        Try
            Dim theContents As String = ""

            If InsertDateStamp = True Then
                ' With the stamp on, a line reads like "2024-01-31 09:05:00 || text".
                theContents = theContents & Format(Now, "yyyy-MM-dd HH:mm:ss") & " || "
            End If
            theContents = theContents & sText

            'Write to log
            Dim objWriter As System.IO.StreamWriter
            Dim objFile As New FileInfo(sLogFile)

            If objFile.Exists = True Then
                ' The file is deleted and recreated, so afterwards it holds only this entry.
                If bReplace = True Then
                    objFile.Delete()
                    objWriter = File.CreateText(sLogFile)   ' Create file
                Else
                    objWriter = File.AppendText(sLogFile)   'open existing file
                End If
            Else
                objWriter = File.CreateText(sLogFile)   ' Create file
            End If

            objWriter.Write(theContents + vbNewLine)
            objWriter.Flush()
            objWriter.Close()
            objWriter = Nothing
            bRet = True
        Catch ex As Exception
            bRet = False
        End Try

        Return bRet

    End Function

End Module
