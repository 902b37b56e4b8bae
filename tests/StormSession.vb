Imports System.Reflection
Imports System.Windows.Forms
Imports Storm

' The tests share the program's global state (MAINMOD), so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program as a fresh process and MyApplication_Startup leave it after a valid licence
''' code (the check itself stays in force: tests begin behind it), with the user's folder in a
''' fresh temp folder.
''' </summary>
Friend Module StormSession
    ' The global data as the process started with it, put back before each start.
    Private ReadOnly Fresh As Dictionary(Of FieldInfo, Object) = GetType(MAINMOD).GetFields(BindingFlags.Public Or BindingFlags.Static).Where(Function(f) Not f.IsInitOnly And Not f.IsLiteral).ToDictionary(Function(f) f, Function(f) Copy(f.GetValue(Nothing)))

    Private Function Copy(ByVal Value As Object) As Object
        If TypeOf Value Is Array Then Return CType(Value, Array).Clone()
        If TypeOf Value Is Microsoft.VisualBasic.Collection Then Return New Microsoft.VisualBasic.Collection
        Return Value
    End Function

    Friend Sub BeginBehindLicenceCheck(Optional ByVal ProjectFile As String = "")
        For Each Field In Fresh
            Field.Key.SetValue(Nothing, Copy(Field.Value))
        Next
        mainmenu.InitializeAtStartUp()
        mainmenu.m_bRunningFromC3D = True
        LocalRootFolder = IO.Path.Combine(IO.Path.GetTempPath(), "StormTest" & Guid.NewGuid().ToString("N"))
        LocalRootFolderStormSewers = LocalRootFolder & "\StormSewers"
        LocalRootFolderIDF = LocalRootFolder & "\IDF"
        IO.Directory.CreateDirectory(LocalRootFolderStormSewers)
        IO.Directory.CreateDirectory(LocalRootFolderIDF)
        FILN = ProjectFile
    End Sub

    ''' <summary>
    ''' The main window as the program shows it (its Load runs mainmenu_Load), returned once it is
    ''' shown and laid out, as a user's first click comes after it: the panel's first Resize sets
    ''' the plan view (X1 to X2).
    ''' </summary>
    Friend Function OpenMainWindow(Optional ByVal ProjectFile As String = "") As MainWindow
        BeginBehindLicenceCheck(ProjectFile)
        Dim Window As New MainWindow
        Window.Show()
        Dim Until As Date = Date.Now.AddSeconds(10)
        Do
            Application.DoEvents()
        Loop Until (Window.Visible And X2 <> X1) Or Window.IsDisposed Or Date.Now > Until
        Return Window
    End Function
End Module

''' <summary>
''' Answers the modal dialogs (message boxes and forms shown with ShowDialog) that the code opens
''' while a test runs, as a user would: Answer picks the button (by its DialogResult) or does the
''' work on the form and closes it. An Answer that returns None has begun its work on the form with
''' BeginInvoke (so that a dialog which that work opens is answered in its turn), and the form is
''' left to it. Message texts are kept in Messages.
''' </summary>
Friend Class DialogAnswerer
    Implements IDisposable
    Private WithEvents Ticker As New Timer With {.Interval = 50}
    Private ReadOnly Answering As New HashSet(Of Form)
    ' Mono's mark that a form's Load has ended: a form whose Load is still running (its DoEvents
    ' lets the ticker in) is answered only after it. Mono keeps the mark when a hidden form is
    ' shown again and runs its Load again, so a form whose own code is under the ticker waits too.
    Private Shared ReadOnly Loaded As Reflection.FieldInfo = GetType(Form).GetField("is_loaded", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
    Public ReadOnly Messages As New List(Of String)
    Public Answer As Func(Of Form, DialogResult) = Function(f) DialogResult.OK

    Public Sub New(Optional ByVal Answer As Func(Of Form, DialogResult) = Nothing)
        If Answer IsNot Nothing Then Me.Answer = Answer
        Ticker.Start()
    End Sub

    Private Sub Ticker_Tick(sender As Object, e As EventArgs) Handles Ticker.Tick
        Answering.RemoveWhere(Function(f) f.IsDisposed OrElse Not f.Visible)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Modal OrElse f.IsDisposed OrElse Not f.Visible OrElse Answering.Contains(f) OrElse Not Ready(f) Then Continue For
            Ticker.Stop()
            Dim TextField = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            If TextField IsNot Nothing Then Messages.Add(CStr(TextField.GetValue(f)))
            Dim Result As DialogResult = Answer(f)
            If Result = DialogResult.None Then
                Answering.Add(f)
            ElseIf Not f.IsDisposed AndAlso f.Visible Then
                ' A message box's own buttons are not all marked with their results under Mono.
                Dim Button = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.DialogResult = Result)
                If Button IsNot Nothing And TextField Is Nothing Then Button.PerformClick() Else f.DialogResult = Result
            End If
            Ticker.Start()
            Exit For
        Next
    End Sub

    Private Shared Function Ready(ByVal f As Form) As Boolean
        If Loaded IsNot Nothing AndAlso Not CBool(Loaded.GetValue(f)) Then Return False
        If f.GetType().Assembly Is GetType(Form).Assembly Then Return True
        Return Not New StackTrace().GetFrames().Any(Function(s) s.GetMethod().DeclaringType Is f.GetType())
    End Function

    ''' <summary>An answer that does its Work on the form in the form's own loop.</summary>
    Public Shared Function Later(ByVal f As Form, ByVal Work As Action) As DialogResult
        f.BeginInvoke(Work)
        Return DialogResult.None
    End Function

    ''' <summary>
    ''' An answer that picks a file in a file dialog (typed into its name box and accepted) and
    ''' says OK to any other dialog.
    ''' </summary>
    Public Shared Function ChooseFile(ByVal Path As String) As Func(Of Form, DialogResult)
        Return Function(f)
                   Dim NameBox As ComboBox = AllControls(f).OfType(Of ComboBox)().FirstOrDefault(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle <> ComboBoxStyle.DropDownList)
                   If NameBox Is Nothing OrElse f.AcceptButton Is Nothing Then Return DialogResult.OK
                   NameBox.Text = Path
                   f.AcceptButton.PerformClick()
                   Return DialogResult.OK
               End Function
    End Function

    Public Shared Function AllControls(ByVal Parent As Control) As IEnumerable(Of Control)
        Return Parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Stop()
        Ticker.Dispose()
    End Sub
End Class
