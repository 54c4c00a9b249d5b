Namespace Delegates.RichTextBoxes

Public Module Container

    Private Delegate Sub DELappendText(ByRef Frm As Form, ByRef Box As RichTextBox, ByRef Text As String)
    ''' <summary>
    ''' Can be called from any thread. Off the UI thread it re-runs itself through Frm.Invoke, which
    ''' blocks until the append finishes, and the Nothing and disposed checks run again there.
    ''' </summary>
    Public Sub appendText(ByRef Frm As Form, ByRef Box As RichTextBox, ByRef Text As String)
        'Simple - as the name says - appends some text to an existing rich text box, but also checks that:
        '1: Is the Form given a nothing-reference? (Sub quits if true)
        '2: Is the Form disposed of? (Sub quits if true)
        '3: Is the RichBox given a nothing-reference? (sub quits if true)
        '4: Is the RichBox disposed of? (Sub quits if true)

        '5: Does the form need a delegate? (if true: Recall this sub with a delegate)
        '6: (in delegate mode): append the text to the rich text box

        If Frm Is Nothing Then Exit Sub
        If Frm.IsDisposed Then Exit Sub

        If Box Is Nothing Then Exit Sub
        If Box.IsDisposed Then Exit Sub

        If Frm.InvokeRequired Then

            'no check needed, because this is the last step
            Dim del As New DELappendText(AddressOf appendText)
            Frm.Invoke(del, New Object() {Frm, Box, Text})

        Else
            'a bit of trickery, but compact
            With Box
                .Text &= Text
            End With

        End If

    End Sub

End Module

End Namespace
