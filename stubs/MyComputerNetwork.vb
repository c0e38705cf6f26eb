' Stand-in for one member of Mono's Visual Basic run-time: My.Computer.Network.DownloadFile with
' showUI True throws NullReferenceException there (in the progress dialog's constructor), so
' this overload downloads without the progress dialog. Every other member is Mono's own.
Namespace My

    Partial Friend Class MyComputer
        Private ReadOnly MyNetwork As New DownloadNetwork

        Public Shadows ReadOnly Property Network() As DownloadNetwork
            Get
                Return MyNetwork
            End Get
        End Property

        Friend Class DownloadNetwork
            Inherits Global.Microsoft.VisualBasic.Devices.Network

            Public Overloads Sub DownloadFile(ByVal address As String, ByVal destinationFileName As String,
                                              ByVal userName As String, ByVal password As String,
                                              ByVal showUI As Boolean, ByVal connectionTimeout As Integer,
                                              ByVal overwrite As Boolean,
                                              ByVal onUserCancel As Global.Microsoft.VisualBasic.FileIO.UICancelOption)
                MyBase.DownloadFile(address, destinationFileName, userName, password, False, connectionTimeout,
                                    overwrite, onUserCancel)
            End Sub
        End Class
    End Class
End Namespace
