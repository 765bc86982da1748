' Stand-in for one member of My.Computer.Network: under Mono, DownloadFile with showUI:=True throws
' NullReferenceException, as its progress dialog is never set up. This overload does the same
' download without that dialog; every other member is the runtime's own.
Namespace My

    Partial Friend Class MyComputer

        Private ReadOnly networkWithoutDialog As New MyNetwork

        Public Shadows ReadOnly Property Network() As MyNetwork
            Get
                Return networkWithoutDialog
            End Get
        End Property

    End Class

    Friend Class MyNetwork
        Inherits Microsoft.VisualBasic.Devices.Network

        Public Overloads Sub DownloadFile(ByVal address As String, ByVal destinationFileName As String, ByVal userName As String, ByVal password As String, ByVal showUI As Boolean, ByVal connectionTimeout As Integer, ByVal overwrite As Boolean, ByVal onUserCancel As FileIO.UICancelOption)
            MyBase.DownloadFile(address, destinationFileName, userName, password, False, connectionTimeout, overwrite, onUserCancel)
        End Sub

    End Class

End Namespace
