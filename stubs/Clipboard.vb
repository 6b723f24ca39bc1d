' Stand-in for the clipboard (System.Windows.Forms.Clipboard) inside the program: Mono's X11
' clipboard carries no images, so the picture that frmDispKeyPlan.btnToExcel_Click sets is kept in
' the process, where the Excel stand-in's Paste takes it. Declared in the global namespace, it
' resolves before the imported System.Windows.Forms.Clipboard, both for the program's code and for
' stubs/Excel.vb. Only the members the code calls.
Namespace Global
    Friend NotInheritable Class Clipboard
        Private Shared s_objData As Object

        ' copy (keep after exit) has no meaning inside one process.
        Public Shared Sub SetDataObject(ByVal data As Object, ByVal copy As Boolean)
            s_objData = data
        End Sub

        Public Shared Function GetImage() As Image
            Return TryCast(s_objData, Image)
        End Function
    End Class
End Namespace
