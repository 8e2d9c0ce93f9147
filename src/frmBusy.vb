Imports System.IO
Imports Ionic.Zip


Public Class frmBusy
    Private Sub frmBusy_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Start with it false.
        booleanZipOpFinished = False
        'Find out what the operation is and set the text.
        Select Case stringZipOp
            ' These strings must match the cases in BackgroundWorker2_DoWork.
            Case stringCompressionOperation
                labelBusyOperation.Text = "Compressing..."
            Case stringDeCompressionOperation
                labelBusyOperation.Text = "DeCompressing..."
        End Select
    End Sub

    Private Sub frmBusy_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Paints the label and bar before this handler stays in its wait loop.
        Me.Refresh()

        'Start the background worker.
        BackgroundWorker2.RunWorkerAsync()

        'Wait until the operation has finished.
        Do
            ' Lets this thread handle messages, so RunWorkerCompleted can run and set the flag
            ' this loop waits on.
            Application.DoEvents()
        Loop Until booleanZipOpFinished = True

        'All done.  Close it out.
        Me.Close()
    End Sub

    Private Sub BackgroundWorker2_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker2.DoWork
        'Here is where we set up all of the appropriate background work that needs to be done.
        'Start with the appropriate method.
        Select Case stringZipOp
            Case stringCompressionOperation
                'Deal with the compression issues.
                'Create an initial temporary work file.
                stringTempFullWorkFilename = Path.GetTempPath() & stringTempWorkFilename
                'Use only AES encryption on the initial compression.
                'AES 256 bit key.
                Using zipOp As New ZipFile()
                    zipOp.Password = stringZipPwd
                    zipOp.Encryption = EncryptionAlgorithm.WinZipAes256
                    ' An empty archive path puts the file at the archive root, so extraction
                    ' writes it straight into the output folder.
                    zipOp.AddFile(stringCurrentWorkFile, "")
                    zipOp.Save(stringTempFullWorkFilename)
                End Using

                'Get the initial file size of the temporary work file after compression.
                Try
                    'Establish the file information.
                    Dim fiInitialCompressionFile As New IO.FileInfo(stringTempFullWorkFilename)

                    'Get the size of the file.
                    int64TempFullWorkFilenameSize = fiInitialCompressionFile.Length
                Catch ex As Exception
                    MessageBox.Show("No file selected.", "No File", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    Exit Sub
                End Try
            Case stringDeCompressionOperation
                'Deal with the decompression issues.
                'Use only AES encryption on the initial decompression.
                'AES 256 bit key.
                Try
                    Using ZipOp As ZipFile = ZipFile.Read(stringTempFullWorkFilename)
                        ZipOp.Password = stringZipPwd
                        ZipOp.Encryption = EncryptionAlgorithm.WinZipAes256
                        ' A file that already exists in the output folder raises an exception,
                        ' which the general catch turns into booleanSelectAnotherPath = True.
                        ZipOp.ExtractExistingFile = ExtractExistingFileAction.Throw
                        ZipOp.ExtractAll(stringOutputFileDir)
                    End Using
                    'no exceptions thrown, decryption succeeded.
                    booleanSelectAnotherPath = False
                Catch eek As BadPasswordException
                    MessageBox.Show("Cryptra encountered an invalid password during the decryption process." _
                        & Environment.NewLine & Environment.NewLine & "Message:  " & eek.Message, "Bad Password", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    Exit Sub
                Catch ex As Exception
                    'Let them choose another output location.
                    booleanSelectAnotherPath = True
                End Try

        End Select
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after DoWork returns, even when it exits early or throws. This keeps
    ''' the wait loop from running forever. A throw is shown, and the form returns Abort to its caller.
    ''' </summary>
    Private Sub BackgroundWorker2_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker2.RunWorkerCompleted
        If e.Error IsNot Nothing Then
            MessageBox.Show("Compression failed.  " & e.Error.Message, "Compression Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.DialogResult = DialogResult.Abort
        End If
        booleanZipOpFinished = True
    End Sub
End Class
