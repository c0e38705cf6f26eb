Namespace My

    'NOTE: このファイルは自動生成されます。直接変更しないでください。変更を行うには、
    ' またはビルド エラーが発生した場合は、プロジェクト デザイナー に移動します。
    ' (プロジェクト プロパティに移動するか、ソリューション エクスプローラーでマイ プロジェクト ノード
    ' をダブルクリックします)、[アプリケーション] タブで変更を行います。
    '
    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.ZenginAdd.frmMain
        End Sub
    End Class
End Namespace
