Imports System.Reflection
Imports System.Threading

''' <summary>
''' Runs a test's steps on a thread of their own, where a WinForms timer answers every modal
''' window that opens, so that no test waits for a person: a message box's text is kept in
''' Messages and it is answered with the next of Answers (OK when none is left); a file or folder
''' dialog is answered with FileChoice; any other dialog goes to OnDialog, and one that nobody
''' handles is closed and fails the test.
''' </summary>
Friend Module Harness
    Public Messages As New List(Of String)
    Public Answers As New Queue(Of DialogResult)
    Public OnDialog As Func(Of Form, Boolean)
    Public FileChoice As String
    Private Failure As Exception
    Private Unhandled As New List(Of String)
    Private Handled As New HashSet(Of Form)

    Public Sub Run(ByVal body As Action)
        Failure = Nothing
        Messages.Clear()
        Unhandled.Clear()
        Handled.Clear()
        Dim thread As New Thread(
            Sub()
                Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
                AddHandler timer.Tick, AddressOf Answer
                timer.Start()
                Try
                    body()
                Catch ex As Exception
                    If Failure Is Nothing Then Failure = ex
                Finally
                    timer.Dispose()
                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                        f.Dispose()
                    Next
                End Try
            End Sub)
        thread.SetApartmentState(ApartmentState.STA)
        thread.Start()
        If Not thread.Join(TimeSpan.FromSeconds(30)) Then
            thread.Abort()
            Throw New TimeoutException("the test's window did not finish")
        End If
        OnDialog = Nothing
        FileChoice = Nothing
        Answers.Clear()
        If Failure IsNot Nothing Then Throw New Exception(Failure.Message, Failure)
        If Unhandled.Count > 0 Then Throw New Exception("no answer for " & String.Join(", ", Unhandled))
    End Sub

    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Modal OrElse Not f.Visible OrElse Handled.Contains(f) Then Continue For
            Handled.Add(f)
            If f.GetType().Name = "MessageBoxForm" Then
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)))
                f.DialogResult = If(Answers.Count > 0, Answers.Dequeue(), DialogResult.OK)
                Continue For
            End If
            ' Outside the Tick, so that the timer answers the dialogs that these steps open.
            f.BeginInvoke(New Action(Sub() Respond(f)))
        Next
    End Sub

    Private Sub Respond(ByVal f As Form)
        Try
            If ChooseInFileDialog(f, FileChoice) OrElse (OnDialog IsNot Nothing AndAlso OnDialog(f)) Then Return
            Unhandled.Add(f.GetType().Name & " " & f.Text)
        Catch ex As Exception
            If Failure Is Nothing Then Failure = ex
        End Try
        If Not f.IsDisposed Then f.Close()
    End Sub

    ''' <summary>
    ''' Picks path in an open or save file dialog and presses its open/save button, or in a folder
    ''' dialog and presses OK.
    ''' </summary>
    Private Function ChooseInFileDialog(ByVal f As Form, ByVal path As String) As Boolean
        If path Is Nothing OrElse f.GetType().Name <> "DialogForm" Then Return False
        Dim flags = BindingFlags.Instance Or BindingFlags.NonPublic
        Dim owner = f.GetType().GetField("owner", flags).GetValue(f)
        If TypeOf owner Is FolderBrowserDialog Then
            GetType(FolderBrowserDialog).GetField("selectedPath", flags).SetValue(owner, path)
            f.DialogResult = DialogResult.OK
            Return True
        End If
        CType(GetType(FileDialog).GetField("fileNameComboBox", flags).GetValue(owner), ComboBox).Text = path
        GetType(FileDialog).GetMethod("OnClickOpenSaveButton", flags).Invoke(owner, {Nothing, EventArgs.Empty})
        Return True
    End Function

    ''' <summary>The trial dialog's own あとで登録 button.</summary>
    Public Function Later(ByVal f As Form) As Boolean
        If TypeOf f IsNot ZenginAdd.frmKaniPass Then Return False
        DirectCast(f, ZenginAdd.frmKaniPass).cmdClose.PerformClick()
        Return True
    End Function

    ''' <summary>
    ''' Answers each dialog of type T with steps; the steps' failures fail the test, and a dialog
    ''' that they leave open is closed. The trial dialog is passed with あとで登録.
    ''' </summary>
    Public Sub Within(Of T As Form)(ByVal steps As Action(Of T))
        OnDialog = Function(f)
                       If Later(f) Then Return True
                       If TypeOf f IsNot T Then Return False
                       steps(DirectCast(f, T))
                       If Not f.IsDisposed AndAlso f.Visible Then f.Close()
                       Return True
                   End Function
    End Sub

    ''' <summary>The program's main form, shown as the start shows it, past the trial dialog.</summary>
    Public Function ShowMain() As ZenginAdd.frmMain
        If OnDialog Is Nothing Then OnDialog = AddressOf Later
        Dim main As ZenginAdd.frmMain = ZenginAdd.My.MyProject.Forms.frmMain
        main.Show()
        Return main
    End Function

    ''' <summary>The settings file beside the program, named after the running exe.</summary>
    Public Function IniPath() As String
        Return ZenginAdd.basNetKyoutuu.Get_AppPath2() & "/" & ZenginAdd.basNetKyoutuu.Get_AppExeName2() & ".ini"
    End Function

    Public Sub WriteIni(ByVal ParamArray lines As String())
        IO.File.WriteAllText(IniPath(), "[Option]" & vbCrLf & String.Join(vbCrLf, lines) & vbCrLf)
    End Sub

    ''' <summary>The settings of the window tests: saving beside the program, two split codes.</summary>
    Public Sub WriteSettings()
        WriteIni("UserBankItakuNumber=0000000001", "UserBankItakuName=ﾃｽﾄ", "UserBankCode=0005",
                 "UserBankShitenCode=001", "UserBankKozaSyubetu=1", "UserBankKozaNumber=0000001",
                 "UserBankFileName=GASSAN.TXT", "UserBankDataSet=DS", "UserBankSyubetuCodde=91",
                 "UserBankSaveForder=" & ZenginAdd.basNetKyoutuu.Get_AppPath2(),
                 "BunkatuCode01=101", "BunkatuName01=ﾎﾝﾃﾝ", "BunkatuCode02=202", "BunkatuName02=ｼﾃﾝ",
                 "BunkatuStart=0", "BunkatuLength=3")
    End Sub
End Module
