''' <summary>
''' Shows the approval form modally, after passing the first command-line argument, if any, to Eski.
''' </summary>
Module Program
    Sub Main(args As String())
        Dim frm As New frmMutabakatOnay
        If args.Length > 0 Then frm.Eski(args(0))
        frm.ShowDialog()
    End Sub
End Module
