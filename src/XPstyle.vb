Imports Microsoft.VisualBasic
Imports System
Imports System.Text
Imports System.IO
Imports System.Windows.Forms
Public Class XPstyle
    ''' <summary>
    ''' Writes a manifest beside the executable if none exists, then restarts so it takes effect;
    ''' otherwise gives direct ButtonBase children of the form the system flat style.
    ''' </summary>
    Public Function Create(ByVal f As Form)
        f.SuspendLayout()
        ' A manifest is read only when a process starts, so a new copy of the program is launched
        ' and this one ends at once.
        If WriteManifestIfMissing(Application.ExecutablePath) = True Then
            Process.Start(Application.ExecutablePath)
            End
        End If
        SetControlsToFlatStyle(New Control, f, True)
        ' Pending messages are processed before layout resumes, so the style changes are applied
        ' first.
        Application.DoEvents()
        f.ResumeLayout()
    End Function
    Function WriteManifestIfMissing(ByVal FullAppExeNameAndPath As String) As Boolean
        'returns true if the file had to be written
        'false if the file already exists and does not needs to be written.

        ' The manifest sits beside the executable, whatever the current directory is.
        Dim WhereToCreateManifest As String = FullAppExeNameAndPath + ".manifest"
        If System.IO.File.Exists(WhereToCreateManifest) Then
            'file already exists do nothing
            Return False
        End If
        ' if not I create it
        FileOpen(1, WhereToCreateManifest, OpenMode.Binary) 'will create that file

        FilePut(1, "<?xml version='1.0' encoding='UTF-8' standalone='yes'?>" + System.Environment.NewLine)
        FilePut(1, "<assembly xmlns='urn:schemas-microsoft-com:asm.v1' manifestVersion='1.0'>" + System.Environment.NewLine)
        FilePut(1, "<assemblyIdentity version='1.0.0.0' processorArchitecture='X86' name='zx.exe' type='win32' />" + System.Environment.NewLine)
        FilePut(1, "<description>zxapplication</description>" + System.Environment.NewLine)
        FilePut(1, "<dependency>" + System.Environment.NewLine)
        FilePut(1, "<dependentAssembly>" + System.Environment.NewLine)
        ' The Common-Controls 6.0 dependency is what lets buttons with FlatStyle.System draw with
        ' the Windows visual style.
        FilePut(1, "<assemblyIdentity type='win32' name='Microsoft.Windows.Common-Controls' version='6.0.0.0' processorArchitecture='X86' publicKeyToken='6595b64144ccf1df' language='*' />" + System.Environment.NewLine)
        FilePut(1, "</dependentAssembly>" + System.Environment.NewLine)
        FilePut(1, "</dependency>" + System.Environment.NewLine)
        FilePut(1, "</assembly>" + System.Environment.NewLine)


        FileClose(1)

        Return True
    End Function
    ''' <summary>
    ''' With bFirstRun, CallingForm must be given and its controls are walked; otherwise the
    ''' children of ccontrol are walked, recursing down the tree.
    ''' </summary>
    Sub SetControlsToFlatStyle(ByVal ccontrol As Control, Optional ByVal CallingForm As Form = Nothing, Optional ByVal bFirstRun As Boolean = False)
        Dim x As Integer
        Dim mControls As Integer

        'set button flat style
        If bFirstRun = True Then
            For x = 0 To CallingForm.Controls.Count - 1
                ' Only controls whose immediate base type is ButtonBase match, such as Button,
                ' CheckBox or RadioButton; classes derived from those are skipped.
                If CallingForm.Controls(x).GetType.BaseType Is GetType(ButtonBase) Then _
                    DirectCast(CallingForm.Controls(x), ButtonBase).FlatStyle = FlatStyle.System

                SetControlsToFlatStyle(CallingForm.Controls(x))
            Next
        Else

            For mControls = 0 To ccontrol.Controls.Count - 1
                ' check if it is a button then set it to Flat Style!   
                If ccontrol.Controls(mControls).GetType.BaseType Is GetType(ButtonBase) Then _
                    DirectCast(ccontrol.Controls(mControls), ButtonBase).FlatStyle = FlatStyle.System
                'recursive call for each child controls
                'for example if there is Groupbox containing a Panel containing several buttons checkboxes etc

                ' Check whether a control has any childern
                If ccontrol.HasChildren = True Then SetControlsToFlatStyle(ccontrol.Controls(mControls))
            Next
        End If
    End Sub
   
End Class
