' Stand-in for Microsoft.Office.Interop.Excel (Excel is a host program, not here). Plain classes with
' only the members the program calls (frmDispKeyPlan.btnToExcel_Click). The sheet keeps what is
' pasted into it; when the application is made visible, each pasted picture is saved as a PNG in
' the temp folder and its path is written to the console.
Imports System.IO

Namespace Global.Microsoft.Office.Interop.Excel

    Public Class Application
        Public ReadOnly Property Workbooks As New Workbooks

        Private m_bVisible As Boolean
        Public Property Visible As Boolean
            Get
                Return m_bVisible
            End Get
            Set(ByVal value As Boolean)
                m_bVisible = value
                If value Then ShowPictures()
            End Set
        End Property

        Private Sub ShowPictures()
            For Each objBook As Workbook In Workbooks.Items
                For Each objSheet As Worksheet In objBook.Worksheets.Items
                    For Each img As Image In objSheet.Pictures
                        Dim strPath As String = Path.Combine(Path.GetTempPath(), "Excel-" & Guid.NewGuid().ToString("N") & ".png")
                        img.Save(strPath, System.Drawing.Imaging.ImageFormat.Png)
                        Console.WriteLine("Excel: picture saved to " & strPath)
                    Next
                Next
            Next
        End Sub
    End Class

    Public Class Workbooks
        Friend ReadOnly Items As New List(Of Workbook)

        Public Function Add() As Workbook
            Dim objBook As New Workbook
            Items.Add(objBook)
            Return objBook
        End Function
    End Class

    Public Class Workbook
        Public ReadOnly Property Worksheets As New Sheets
    End Class

    Public Class Sheets
        Friend ReadOnly Items As New List(Of Worksheet) From {New Worksheet}

        ' Excel counts sheets from 1.
        Public Function Item(ByVal nIndex As Object) As Worksheet
            Return Items(CInt(nIndex) - 1)
        End Function
    End Class

    Public Class Worksheet
        Friend ReadOnly Pictures As New List(Of Image)

        Public Function Range(ByVal strCell As Object) As Range
            Return New Range
        End Function

        ' Takes the picture on the clipboard, as Excel's Paste does.
        Public Sub Paste()
            Dim img As Image = Clipboard.GetImage()
            If img IsNot Nothing Then Pictures.Add(img)
        End Sub
    End Class

    Public Class Range
        Public Function [Select]() As Object
            Return True
        End Function
    End Class

End Namespace
