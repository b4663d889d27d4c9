' Stand-in for CDO.Message, the COM mail object, which cannot be had off Windows. CreateObject
' ("CDO.Message") makes this class by its ProgId. Only the members that src/ calls are here; Send
' mails for real through System.Net.Mail to the configured SMTP server and port. Compiled into WLI
' only off Windows (see WLI.vbproj).
Imports System.Runtime.InteropServices

Namespace CDO

    <ProgId("CDO.Message")> _
    Public Class Message
        Public ReadOnly Property Configuration As New Configuration
        Public Property From As String
        Public Property [To] As String
        Public Property Subject As String
        Public Property TextBody As String

        ''' <summary>
        ''' Uses the fields as last committed by Fields.Update. A send error is raised as it is.
        ''' </summary>
        Public Sub Send()
            Dim fields As Fields = Configuration.Fields
            Using client As New Net.Mail.SmtpClient(fields.Committed(Fields.SmtpServer), CInt(fields.Committed(Fields.SmtpServerPort))), _
                  mail As New Net.Mail.MailMessage(From, [To], Subject, TextBody)
                mail.BodyEncoding = Text.Encoding.UTF8
                client.Send(mail)
            End Using
        End Sub
    End Class

    Public Class Configuration
        Public ReadOnly Property Fields As New Fields
    End Class

    ''' <summary>
    ''' Fields set by Item are pending until Update commits them.
    ''' </summary>
    Public Class Fields
        Friend Const SmtpServer As String = "http://schemas.microsoft.com/cdo/configuration/smtpserver"
        Friend Const SmtpServerPort As String = "http://schemas.microsoft.com/cdo/configuration/smtpserverport"

        Private ReadOnly Pending As New Dictionary(Of String, Object)
        Friend ReadOnly Committed As New Dictionary(Of String, Object)

        Default Public Property Item(ByVal name As String) As Object
            Get
                Return Pending(name)
            End Get
            Set(ByVal value As Object)
                Pending(name) = value
            End Set
        End Property

        Public Sub Update()
            For Each field In Pending
                Committed(field.Key) = field.Value
            Next
        End Sub
    End Class
End Namespace
