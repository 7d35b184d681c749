Namespace ExampleForUsingRDFiles
''' <summary>
''' The form takes every caption, picture, cursor and help text from Example.rd, two folders above
''' the executable's folder.
''' </summary>
Public Class frmExample

    ' The RDDLL class is being initialized
    Private RDDLL As New RDDLL

    ' This procedure is used if the form gets loaded
    '
    Private Sub frmBeispiel_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' English language is set by default
        optEnglish.Checked = True


        ' Because RDDLL is being used to extract data from a resource file, the
        ' path to such a file is required. Therefore, the getDatabasePath() function
        ' is being called with the purpose to receive the path.
        imgClipboard.Image = RDDLL.RDPicture(getDatabasePath() & "\Example.rd", 2, "C:\temp.tmp")
        imgExit.Image = RDDLL.RDPicture(getDatabasePath() & "\Example.rd", 3, "C:\temp.tmp")

        ' Here we extract a icon file from a resource file and write it to disk with the
        ' intention to load it in as a cursor subsequently.
        RDDLL.RDFile(getDatabasePath() & "\Example.rd", 1, getDatabasePath() & "\Temp.ico")

        ' Loading a temporary file from which the cursors are being taken
        imgClipboard.Cursor = New System.Windows.Forms.Cursor(getDatabasePath() & "\Temp.ico")
        ' Both cursors are created from Temp.ico before it is deleted below, so the delete must
        ' stay after them.
        imgExit.Cursor = New System.Windows.Forms.Cursor(getDatabasePath() & "\Temp.ico")

        ' Here we delete the temporary cursor file
        System.IO.File.Delete(getDatabasePath() & "\Temp.ico")
    End Sub


    ' This procedure is executed if a user clicks on the clipboard button
    '
    Private Sub imgClipboard_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgClipboard.Click

        ' Using RDCLipboard the number of views counter in a resource file gets increased by one.
        RDDLL.RDClipboard(getDatabasePath() & "\Example.rd", 5)

    End Sub


    ' This procedure is executed if a user clicks on the exit button
    '
    Private Sub imgExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgExit.Click

        ' Ending the app.
        End

    End Sub


    ' This procedure is invoked if the selected language changes.
    '
    Private Sub optLanguage_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optEnglish.CheckedChanged, optDeutsch.CheckedChanged

        ' This handler serves both buttons, so one switch runs it twice. Both runs read
        ' optDeutsch.Checked and load the same language. Setting optEnglish.Checked in Load also
        ' runs it once at startup.
        If optDeutsch.Checked Then

            ' The following RDString functions are opening the resource file database
            ' and extracting the wanted strings and passing them back through to their 
            ' respective variables which afterwards get assigned to relevant objects.   
            '
            Text = RDDLL.RDString(getDatabasePath() & "\Example.rd", 10)
            fraLanguages.Text = RDDLL.RDString(getDatabasePath() & "\Example.rd", 11)
            optDeutsch.Text = RDDLL.RDString(getDatabasePath() & "\Example.rd", 12)
            optEnglish.Text = RDDLL.RDString(getDatabasePath() & "\Example.rd", 13)
            lblExit.Text = RDDLL.RDString(getDatabasePath() & "\Example.rd", 14)
            ' Both branches must write the same Temp.rtf, which is loaded and deleted after the
            ' If.
            RDDLL.RDFile(getDatabasePath() & "\Example.rd", 15, getDatabasePath() & "\Temp.rtf")
        Else

            ' The following RDString functions are opening the resource file database
            ' and extracting the wanted strings and passing them back through to their 
            ' respective variables which afterwards get assigned to relevant objects.   
            '
            Text = RDDLL.RDString(getDatabasePath() & "\Example.rd", 20)
            ' English IDs are the German ones plus ten, so caption 20 matches 10 and help text 25
            ' matches 15.
            fraLanguages.Text = RDDLL.RDString(getDatabasePath() & "\Example.rd", 21)
            optDeutsch.Text = RDDLL.RDString(getDatabasePath() & "\Example.rd", 22)
            optEnglish.Text = RDDLL.RDString(getDatabasePath() & "\Example.rd", 23)
            lblExit.Text = RDDLL.RDString(getDatabasePath() & "\Example.rd", 24)
            RDDLL.RDFile(getDatabasePath() & "\Example.rd", 25, getDatabasePath() & "\Temp.rtf")
        End If

        ' Loading the temporary rich text file containing text which gets extracted from the
        ' resource file database.
        rtfText.LoadFile(getDatabasePath() & "\Temp.rtf")

        ' Deleting the temporary rich text file
        System.IO.File.Delete(getDatabasePath() & "\Temp.rtf")

    End Sub

    ' This function extracts the relative path to where the root directory of the solution
    ' is located. 
    '
    Private Function getDatabasePath() As String

        ' Getting the path from which the application is being executed.
        Dim path As String = My.Application.Info.DirectoryPath

        ' Stripping down the right folders in order to get to the needed path to navigate 
        ' to the resource file.
        path = path.Substring(0, path.LastIndexOf(System.IO.Path.DirectorySeparatorChar))
        ' The path is cut back by two folders at the platform's separator, so "C:\Proj\bin\Debug"
        ' becomes "C:\Proj". With fewer than two separators, LastIndexOf returns -1 and Substring
        ' throws.
        path = path.Substring(0, path.LastIndexOf(System.IO.Path.DirectorySeparatorChar))

        ' Returning the calculated path to the program
        getDatabasePath = path
    End Function
End Class
End Namespace
