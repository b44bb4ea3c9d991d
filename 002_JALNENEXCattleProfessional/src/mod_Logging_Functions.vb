Imports System.IO

Module mod_Logging_Functions

    ''' <summary>
    ''' Logs the exception and swallows any failure while doing so; it returns False in every case.
    ''' </summary>
    Public Function Log_Message(ByVal ex As Exception) As Boolean
        Try
            Write_To_Log_Error(ex)
        Catch e As Exception

        End Try
        Return False
    End Function
    ''' <summary>
    ''' Same as the exception overload, but for a plain message; it also always returns False.
    ''' </summary>
    Public Function Log_Message(ByVal msg As String) As Boolean
        Try
            Write_To_Log_Message(msg)
        Catch e As Exception

        End Try
        Return False
    End Function
    ''' <summary>
    ''' Unlike Write_To_Log_Message, this has no Try of its own, so file errors reach the caller;
    ''' Log_Message(ex) is the wrapper that absorbs them.
    ''' </summary>
    Public Sub Write_To_Log_Error(ByVal ex As Exception)
        Dim str_File As String = Application.StartupPath + "\errlog.txt"
        ' The first open with OpenOrCreate creates errlog.txt if it is missing and is closed
        ' straight away. The entry itself is written through a second stream in Append mode, so
        ' entries build up at the end of the file instead of overwriting earlier ones.
        Dim logFile As New System.IO.FileStream(str_File, FileMode.OpenOrCreate, FileAccess.ReadWrite)
        Dim sw As New StreamWriter(CType(logFile, Stream))
        sw.Close()
        logFile.Close()

        Dim fs As New System.IO.FileStream(str_File, FileMode.Append, FileAccess.Write)
        sw = New StreamWriter(CType(fs, Stream))
        sw.Write("Message:  " + ex.Message + vbNewLine)
        sw.Write("StackTrace:  " + ex.StackTrace + vbNewLine)
        sw.Write("Date/Time: " + Date.Now.ToString + vbNewLine)
        sw.Write("================================================" + vbNewLine + vbNewLine + vbNewLine)

        sw.Close()
        fs.Close()
    End Sub
    ''' <summary>
    ''' Writes one message entry, with its timestamp and separator, to the same errlog.txt used for
    ''' exceptions; any I/O error is ignored.
    ''' </summary>
    Public Sub Write_To_Log_Message(ByVal msg As String)
        Dim str_File As String = Application.StartupPath + "\errlog.txt"
        Try
            Dim logFile As New System.IO.FileStream(str_File, FileMode.OpenOrCreate, FileAccess.ReadWrite)
            Dim sw As New StreamWriter(CType(logFile, Stream))
            sw.Close()
            logFile.Close()

            Dim fs As New System.IO.FileStream(str_File, FileMode.Append, FileAccess.Write)
            sw = New StreamWriter(CType(fs, Stream))
            sw.Write("Message:  " + msg + vbNewLine)
            sw.Write("Date/Time: " + Date.Now.ToString + vbNewLine)
            sw.Write("================================================" + vbNewLine + vbNewLine + vbNewLine)

            sw.Close()
            fs.Close()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Writes a header for a timing run only when the Test_Settings setting contains "TIMER" in any
    ''' letter case; otherwise it does nothing. File errors are ignored.
    ''' </summary>
    Public Sub Start_Farm_Timing_Log(ByVal FarmName As String)

        Dim write_out As Boolean = My.Settings.Test_Settings.ToUpper.Contains("TIMER")
        If write_out Then
            Dim str_File As String = Application.StartupPath + "\TimingLog.txt"
            Try
                Dim logFile As New System.IO.FileStream(str_File, FileMode.OpenOrCreate, FileAccess.ReadWrite)
                Dim sw As New StreamWriter(CType(logFile, Stream))
                sw.Close()
                logFile.Close()

                Dim fs As New System.IO.FileStream(str_File, FileMode.Append, FileAccess.Write)
                sw = New StreamWriter(CType(fs, Stream))
                sw.Write("*** Timing Log ***" + vbNewLine + vbNewLine)
                sw.Write("Farm:  " + FarmName + vbNewLine)
                sw.Write("Date:  " + Now.ToShortDateString + vbNewLine)
                sw.Write(vbNewLine + vbNewLine)

                sw.Close()
                fs.Close()

            Catch ex As Exception

            End Try
        End If

    End Sub
    ''' <summary>
    ''' Appends one operation's elapsed time from SW, in seconds and in milliseconds, to
    ''' TimingLog.txt under the same TIMER switch, after the header that Start_Farm_Timing_Log
    ''' writes.
    ''' </summary>
    Public Sub Write_To_Timing_Log(ByVal operation As String, ByVal SW As clsElapsed)

        Dim write_out As Boolean = My.Settings.Test_Settings.ToUpper.Contains("TIMER")
        If write_out Then
            Dim str_File As String = Application.StartupPath + "\TimingLog.txt"
            Try
                Dim logFile As New System.IO.FileStream(str_File, FileMode.OpenOrCreate, FileAccess.ReadWrite)
                Dim logWriter As New StreamWriter(CType(logFile, Stream))
                logWriter.Close()
                logFile.Close()

                Dim fs As New System.IO.FileStream(str_File, FileMode.Append, FileAccess.Write)
                logWriter = New StreamWriter(CType(fs, Stream))
                logWriter.Write("Operation:" + vbTab + operation + vbNewLine)
                logWriter.Write("Elapsed Time:" + vbTab + SW.Get_Elapsed_Seconds() + " sec" + vbNewLine)
                logWriter.Write(vbTab + vbTab + SW.Get_Elapsed_Milliseconds() + " ms" + vbNewLine)
                logWriter.Write("===============================" + vbNewLine + vbNewLine + vbNewLine)

                logWriter.Close()
                fs.Close()

            Catch ex As Exception

            End Try
        End If

    End Sub


End Module
