Partial Module Module1
    ''' <summary>
    ''' Runs the batch script named on the command line (batchfile) when the program starts in
    ''' batch mode, then disconnects, writes the closing lines of the log and ends the process with
    ''' ExitCode. With STARTUP mode=ONLINE in the script (startupmode 2) the program carries on and
    ''' the main window runs the script itself.
    ''' </summary>
    Public Sub do_batch_mode()
        Dim dt As String

        If batchmode Then
            ExitCode = 0

            batch_message("-----" & AQT_Version() & " started")
            outseq = 0
            If startupmsg <> "" Then
                batch_message(startupmsg)
            End If

            If startupmode = 99 Then
                batch_message("AQT has expired and will cease working")

                End
            End If

            If startupmode = 0 Then
                startupmode = 1
            End If

            process_batch_file(Nothing, batchfile, ";", 1)
            If startupmode = 1 Then

                Dim dbdbref As aqtdbinterface.aqtdb
                Dim dblistitem As AQTDatabase

                For Each dblistitem In Databases.Databases
                    dbdbref = dblistitem.dbobj


                    rc = dbdbref.Disconnect
                    If rc <> SQL_SUCCESS And rc <> SQL_SUCCESS_WITH_INFO Then
                        Dim err1 As String = dbdbref.GetError
                        batch_message("Error disconnecting from database " & dblistitem.Name)
                        batch_message(err1)
                    End If
                Next

                batch_message("-----AQT finished")
                get_data_file_msg()

                batch_message("-----AQT terminating code " & CStr(ExitCode))
                If dt <> "" Then
                    DLSaveFileToRepository(batchlog, "replace", opt.DLProfileName.value, dt, "", "", "", errmsg, Nothing, Nothing)
                End If
                Environment.Exit(ExitCode)

                End
            End If
            batchfile = ""
        End If

    End Sub
End Module
