' Stand-in for the device's Microsoft.WindowsCE.Forms assembly: only the members WMmemo calls.
' SendMessage plays the part of the device's edit control, which answers WM_CUT, WM_COPY and
' WM_PASTE with the clipboard.
Namespace Global.Microsoft.WindowsCE.Forms

    Public Structure Message
        Friend HWnd As IntPtr
        Friend Msg As Integer

        Public Shared Function Create(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wparam As IntPtr, ByVal lparam As IntPtr) As Message
            Dim m As Message
            m.HWnd = hWnd
            m.Msg = msg
            Return m
        End Function
    End Structure

    Public Class MessageWindow
        Public Shared Sub SendMessage(ByRef m As Message)
            Dim edit As System.Windows.Forms.TextBoxBase = System.Windows.Forms.Control.FromHandle(m.HWnd)
            Select Case m.Msg
                Case &H300
                    edit.Cut()
                Case &H301
                    edit.Copy()
                Case &H302
                    edit.Paste()
            End Select
        End Sub
    End Class

End Namespace
