' Stand-in for PDFTech's PDFDocument and its options (the real library can't be had here), handing the work on to
' PDFsharp: a new document of one blank page, LoadPdf appends another PDF's pages, Save writes the file given to the
' constructor, encrypted with the user and owner passwords when they are set. License is kept and checks nothing.
' Only the members the project calls.
' Visual Basic names are case-blind, so PDFsharp's PdfDocument and PdfPage go by the Sharp alias.
Imports Sharp = PdfSharp.Pdf
Imports PdfSharp.Pdf.IO

Namespace PDFTech

    Public Enum EncryptionKeySize
        Bits40 = 0
        Bits128 = 1
    End Enum

    Public Class PDFCreationOptions
        Public Property UserPassword As String = ""
        Public Property OwnerPassword As String = ""
        Public Property EncryptionKeySize As EncryptionKeySize = EncryptionKeySize.Bits128
    End Class

    Public Class PDFPage
        Friend ReadOnly Page As Sharp.PdfPage

        Friend Sub New(ByVal Page As Sharp.PdfPage)
            Me.Page = Page
        End Sub
    End Class

    Public Class PDFPageCollection
        Private ReadOnly Document As Sharp.PdfDocument

        Friend Sub New(ByVal Document As Sharp.PdfDocument)
            Me.Document = Document
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As PDFPage
            Get
                Return New PDFPage(Document.Pages(index))
            End Get
        End Property

        Public Sub Delete(ByVal page As PDFPage)
            Document.Pages.Remove(page.Page)
        End Sub
    End Class

    Public Class PDFDocument
        Private ReadOnly FileName As String
        Private ReadOnly Options As PDFCreationOptions
        Private ReadOnly Document As New Sharp.PdfDocument

        ''' <summary>The licence key the caller hands over; nothing checks it.</summary>
        Public Shared Property License As String

        Public ReadOnly Property Pages As PDFPageCollection

        ''' <summary>A new document of one blank page, to be saved as FileName.</summary>
        Public Sub New(ByVal FileName As String, ByVal Options As PDFCreationOptions)
            Me.FileName = FileName
            Me.Options = If(Options, New PDFCreationOptions)
            Document.AddPage()
            _Pages = New PDFPageCollection(Document)
        End Sub

        ''' <summary>Appends the pages of the PDF file, opened with the password ("" for none).</summary>
        Public Sub LoadPdf(ByVal FileName As String, ByVal Password As String)
            Using Source As Sharp.PdfDocument = PdfReader.Open(FileName, If(Password, ""), PdfDocumentOpenMode.Import)
                For Each Page As Sharp.PdfPage In Source.Pages
                    Document.AddPage(Page)
                Next
            End Using
        End Sub

        ''' <summary>Writes the document, encrypted when a user or owner password is set.</summary>
        Public Sub Save()
            If Not String.IsNullOrEmpty(Options.UserPassword) OrElse Not String.IsNullOrEmpty(Options.OwnerPassword) Then
                Document.SecuritySettings.UserPassword = If(Options.UserPassword, "")
                Document.SecuritySettings.OwnerPassword = If(Options.OwnerPassword, "")
                If Options.EncryptionKeySize = EncryptionKeySize.Bits40 Then
                    Document.SecurityHandler.SetEncryptionToV1()
                Else
                    Document.SecurityHandler.SetEncryptionToV2With128Bits()
                End If
            End If
            Document.Save(FileName)
        End Sub
    End Class

End Namespace
