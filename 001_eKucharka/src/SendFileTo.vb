Imports System.Runtime.InteropServices

Namespace SendFileTo

    ''' <summary>
    ''' Odeslání e-mailu s přílohami přes výchozího poštovního klienta (MAPI32.DLL, MAPISendMail).
    ''' SendMailPopup vrací 0 při úspěchu, jinak chybový kód MAPI (2 = MAPI_E_FAILURE, také když
    ''' MAPI32.DLL chybí).
    ''' </summary>
    Public Class MAPI

        ''' <summary>
        ''' MapiMessage is a class, so it goes to the DLL as a pointer to its laid-out fields. A
        ''' zero session handle leaves logon to MAPISendMail itself.
        ''' </summary>
        <DllImport("MAPI32.DLL")> _
        Private Shared Function MAPISendMail(ByVal sess As IntPtr, ByVal hwnd As IntPtr, ByVal message As MapiMessage, ByVal flg As Integer, ByVal rsv As Integer) As Integer
        End Function

        ''' <summary>
        ''' These are Simple MAPI flags. MAPI_LOGON_UI lets the client ask for a logon, and
        ''' MAPI_DIALOG opens its compose window, so the user still sees and sends the mail.
        ''' SendMailPopup passes both together: 1 Or 8 = 9.
        ''' </summary>
        Private Const MAPI_LOGON_UI As Integer = &H1
        Private Const MAPI_DIALOG As Integer = &H8
        Private Const MAPI_TO As Integer = 1
        Private Const MAPI_E_FAILURE As Integer = 2

        ''' <summary>
        ''' Both lists live as long as the instance, and nothing clears them after sending. A second
        ''' SendMailPopup on the same object therefore includes every earlier recipient and
        ''' attachment again.
        ''' </summary>
        Private m_recipients As New List(Of MapiRecipDesc)
        Private m_attachments As New List(Of String)

        Public Sub AddRecipientTo(ByVal email As String)
            Dim mRecipient As New MapiRecipDesc
            mRecipient.recipClass = MAPI_TO
            mRecipient.name = email
            ' The SMTP: prefix gives MAPI the address type, while name keeps the bare address for
            ' display.
            mRecipient.address = "SMTP:" & email
            m_recipients.Add(mRecipient)
        End Sub

        Public Sub AddAttachment(ByVal strAttachmentFileName As String)
            m_attachments.Add(strAttachmentFileName)
        End Sub

        Public Function SendMailPopup(ByVal strSubject As String, ByVal strBody As String) As Integer
            Dim msg As New MapiMessage
            msg.subject = strSubject
            msg.noteText = strBody
            msg.recips = ToPtr(m_recipients)
            msg.recipCount = m_recipients.Count
            Dim mFiles As New List(Of MapiFileDesc)
            For Each mPath As String In m_attachments
                Dim mFile As New MapiFileDesc
                ' A position of -1 keeps the attachment out of the body text. The name is only the
                ' file part, so C:\Data\menu.pdf is shown as menu.pdf.
                mFile.position = -1
                mFile.path = mPath
                mFile.name = IO.Path.GetFileName(mPath)
                mFiles.Add(mFile)
            Next
            msg.files = ToPtr(mFiles)
            msg.fileCount = mFiles.Count
            Try
                ' A zero window handle gives the dialog no owner. The MAPI result code is returned
                ' as is, 0 on success.
                Return MAPISendMail(IntPtr.Zero, IntPtr.Zero, msg, MAPI_LOGON_UI Or MAPI_DIALOG, 0)
            Catch ex As DllNotFoundException
                Return MAPI_E_FAILURE
            Catch ex As EntryPointNotFoundException
                Return MAPI_E_FAILURE
            Finally
                ' Freeing runs on every path, using the same counts ToPtr allocated from. An empty
                ' list gave a zero pointer, which FreePtr skips.
                FreePtr(Of MapiRecipDesc)(msg.recips, m_recipients.Count)
                FreePtr(Of MapiFileDesc)(msg.files, mFiles.Count)
            End Try
        End Function

        ' Pole struktur v nespravované paměti pro MapiMessage.
        Private Shared Function ToPtr(Of T)(ByVal mItems As List(Of T)) As IntPtr
            If mItems.Count = 0 Then Return IntPtr.Zero
            Dim mSize As Integer = Marshal.SizeOf(GetType(T))
            ' One contiguous block holds the array. With three items of size S it takes 3*S bytes,
            ' and item i starts at offset i*S.
            Dim mPtr As IntPtr = Marshal.AllocHGlobal(mSize * mItems.Count)
            For i As Integer = 0 To mItems.Count - 1
                ' The flag is False because the fresh block holds no earlier structure whose
                ' strings would need freeing.
                Marshal.StructureToPtr(mItems(i), New IntPtr(mPtr.ToInt64 + i * mSize), False)
            Next
            Return mPtr
        End Function

        Private Shared Sub FreePtr(Of T)(ByVal mPtr As IntPtr, ByVal mCount As Integer)
            If mPtr = IntPtr.Zero Then Return
            Dim mSize As Integer = Marshal.SizeOf(GetType(T))
            For i As Integer = 0 To mCount - 1
                ' Each element's marshalled strings are released before the block itself.
                Marshal.DestroyStructure(New IntPtr(mPtr.ToInt64 + i * mSize), GetType(T))
            Next
            Marshal.FreeHGlobal(mPtr)
        End Sub

        ''' <summary>
        ''' The layout is sequential and ANSI: field order must match the native Simple MAPI
        ''' structure, and strings go out as ANSI character pointers.
        ''' </summary>
        <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Ansi)> _
        Private Class MapiMessage
            Public reserved As Integer
            Public subject As String
            Public noteText As String
            Public messageType As String
            Public dateReceived As String
            Public conversationID As String
            Public flags As Integer
            Public originator As IntPtr
            Public recipCount As Integer
            Public recips As IntPtr
            Public fileCount As Integer
            Public files As IntPtr
        End Class

        <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Ansi)> _
        Private Class MapiRecipDesc
            Public reserved As Integer
            Public recipClass As Integer
            Public name As String
            Public address As String
            Public eIDSize As Integer
            Public entryID As IntPtr
        End Class

        <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Ansi)> _
        Private Class MapiFileDesc
            Public reserved As Integer
            Public flags As Integer
            Public position As Integer
            Public path As String
            Public name As String
            Public type As IntPtr
        End Class

    End Class

End Namespace
