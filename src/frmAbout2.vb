' Shows an about dialog filled from assembly information, then plays a simple walking animation.
' Load sets the labels and the logo, then starts Timer1. Timer1's first tick hands off to Timer2,
' which moves three pictures across the form with one visible at a time. intWX and intWCount carry
' the position and the frame between ticks.
Imports System.Reflection

Public NotInheritable Class frmAbout2


    ''' <summary>
    ''' Horizontal position of the current frame. Starting at 12 means the first tick places it at
    ''' 32.
    ''' </summary>
    Private intWX As Integer = 12
    Private intWCount As Integer = 0

    Private Sub frmAbout2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Pict0.Image = My.Resources.kumamon0
        Pict1.Image = My.Resources.kumamon1
        Pict2.Image = My.Resources.kumamon2
        Pict3.Image = My.Resources.kumamon3

        ' フォームのテキストをアセンブリのタイトルに設定する
        Dim ApplicationTitle As String
        ' Without a title, the dialog falls back to the assembly name with any extension removed.
        If My.Application.Info.Title <> "" Then
            ApplicationTitle = My.Application.Info.Title
        Else
            ApplicationTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        Me.Text = String.Format("{0} のバージョン情報", ApplicationTitle)
        ' ダイアログのすべてのラベルを設定します
        Me.LabelProductName.Text = ApplicationTitle
        Me.LabelVersion.Text = String.Format("バージョン {0}", My.Application.Info.Version.ToString)
        Me.LabelCopyright.Text = My.Application.Info.Copyright
        Me.LabelCompanyName.Text = My.Application.Info.CompanyName
        Me.TextBoxDescription.Text = My.Application.Info.Description
        ' When strAppIcon holds a path, the logo is loaded from that file. Otherwise the
        ' executable's associated icon is converted to a bitmap.
        If strAppIcon Is Nothing = False Then
            Dim ic As Image
            ic = Image.FromFile(strAppIcon)
            Me.LogoPictureBox.Image = ic
        Else
            Dim ic As Icon
            ic = System.Drawing.Icon.ExtractAssociatedIcon(Application.ExecutablePath)
            Me.LogoPictureBox.Image = ic.ToBitmap
        End If
        Timer1.Enabled = True
    End Sub


    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Acts as a one-shot delay: it stops itself and starts the animation timer.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        Timer1.Enabled = False
        Timer2.Enabled = True

    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick

        Pict0.Visible = False

        ' The frame cycles 1, 2, 0, and so on. The first tick gives 1, so Pict2 appears first.
        intWCount = intWCount + 1
        If intWCount > 2 Then
            intWCount = 0
        End If
        ' Moves 20 pixels per tick and wraps past 520 back to 10, so 512 becomes 532, then 10.
        intWX = intWX + 20
        If intWX > 520 Then
            intWX = 10
        End If
        If intWCount = 0 Then
            Pict1.Visible = True
            Pict1.Left = intWX
            Pict2.Visible = False
            Pict3.Visible = False
            ' lbkuma is made visible on frame 0 and is never hidden here.
            lbkuma.Visible = True
        ElseIf intWCount = 1 Then
            Pict2.Visible = True
            Pict2.Left = intWX
            Pict1.Visible = False
            Pict3.Visible = False
        ElseIf intWCount = 2 Then
            Pict3.Visible = True
            Pict3.Left = intWX
            Pict1.Visible = False
            Pict2.Visible = False

        End If

    End Sub
End Class
