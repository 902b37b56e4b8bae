' Reads up to three command-line arguments at startup, initializes mainmenu and checks the license
' number before setting the Civil 3D flag, the data folders under the registry root and the
' starting file. If the check fails, only a message is shown. The unhandled-exception handler
' keeps the application running after a HideSplashScreen InvalidOperationException, but only while
' MainFormLoadingComplete is still False.
Namespace My
    Partial Class MyApplication
        Public Shared Property MainFormLoadingComplete As Boolean = False
        'main entry point when running within Civil 3D
        'args(0) = license number
        'args(1) = registry path for Autodesk profile/variables
        'args(2) = filename 
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup

            ' Counting from 1 lets each argument's position match its Case. Arguments past the
            ' third are ignored, and missing ones keep these defaults.
            Dim argCount As Integer = 1
            Dim nLicNum As ULong = 0
            Dim sFilename As String = String.Empty
            Dim sACADREGVARSKEY As String = "Software\Autodesk\AutoCAD\R19.0\ACAD-B001:409"
            For Each argument As String In e.CommandLine
                Select Case argCount
                    ' Non-numeric or negative text makes Convert.ToUInt64 throw.
                    Case 1 : nLicNum = Convert.ToUInt64(argument)
                    Case 2 : sACADREGVARSKEY = argument
                    Case 3 : sFilename = argument
                End Select
                argCount += 1
            Next
            mainmenu.InitializeAtStartUp()

            If mainmenu.IsCodeValid(nLicNum) Then
                mainmenu.m_bRunningFromC3D = True
                ' GetValue returns Nothing when the key or value is absent.
                Dim sGotValue As String = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\" & sACADREGVARSKEY, "LocalRootFolder", Nothing))
                ' In VB, comparing a string with Nothing treats Nothing as "", so an empty
                ' registry value also skips the folder setup.
                If (sGotValue <> Nothing) Then
                    ' No separator is inserted, so "C:\Data\" becomes "C:\Data\CaltaLin".
                    LocalRootFolder = sGotValue & "CaltaLin"
                    LocalRootFolderStormSewers = LocalRootFolder & "\StormSewers"
                    LocalRootFolderIDF = LocalRootFolder & "\IDF"
                End If
                ' An invalid name leaves FILN unchanged.
                If mainmenu.IsSTMFilenameValid(sFilename) Then
                    FILN = sFilename
                End If
            Else
                MsgBox(My.Resources.This_executable_can_only_be_run_from_AutoCAD_Civil_3D, MsgBoxStyle.MsgBoxSetForeground)
            End If

        End Sub

        Private Sub MyApplication_UnhandledException(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            If Not MainFormLoadingComplete Then
                If IsCausedByHideSplashScreen(e.Exception) Then
                    ' Setting ExitApplication to False keeps the application running instead of
                    ' ending it.
                    e.ExitApplication = False
                End If
            End If
        End Sub
        Private Function IsCausedByHideSplashScreen(ex As Exception) As Boolean
            'check if ex is InvalidOperationException and stack trace has HideSplashScreen method
            If ex.GetType() Is GetType(InvalidOperationException) Then
                Dim stackTrace = New Diagnostics.StackTrace(ex)
                ' Matches a frame by method name alone, anywhere in the trace.
                Return (From x In stackTrace.GetFrames() Where x.GetMethod().Name = "HideSplashScreen").Count > 0
            End If
            Return False

        End Function

    End Class
End Namespace
